' Menu click handlers for the main window, covering file movement, receipts, commercial service
' and closing reports. Each handler builds a fresh child form and opens it owned by this window.
' Most use Show so the user can keep working, and three use ShowDialog so the main window waits. A
' handler passes data to its form only by setting something before showing it: a service string
' for frmRecArq, or a Load handler that calls SetaDados on frmRelEFechamento. One handler uses the
' global gstrEmpresa_Sigla to pick between two forms. Option Strict Off permits implicit narrowing
' conversions and late binding throughout this file.
Option Strict Off
Option Explicit On

Imports DalmeRa.Util
Imports DalmeRa.ENT
Imports DalmeRa.BLL
Imports DalmeRa.Facade
Imports DalmeRa.UI.Shared
Imports MetroFramework

Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

#Region "Movimentação de Aquivos"

    ''' <summary>
    ''' Every handler in this form follows the same pattern. Each click creates a new form instance
    ''' and shows it with this window as owner, so the child stays in front of the main window and
    ''' closes when it closes. Repeated clicks on a modeless entry open separate copies.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_CargasSGD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_CargasSGD.Click
        Try
            ' frm is a local that goes out of scope when the handler returns. The open window
            ' keeps the instance alive, and because the form is shown modeless, closing it also
            ' disposes it.
            Dim frm As New frmEnvioSGD()
            ' Show returns at once. The Try therefore covers only the constructor and the Load
            ' that runs inside Show; errors raised later in the child form are not caught here.
            frm.Show(Me)

        Catch ex As Exception
            ' The exception is discarded. The user always gets this fixed text, and this handler
            ' keeps nothing about the cause.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is set on frmExportaMaioresDevedores before it is shown, so everything the export
    ''' needs is chosen on that form.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_ExportaMaioresDevedores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_ExportaMaioresDevedores.Click
        Try
            Dim frm As New frmExportaMaioresDevedores()
            frm.Show(Me)

        Catch ex As Exception
            ' This message text and title are the same literal in every handler of this file, so
            ' changing the wording means editing each copy.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A new frmEnviarNis is built on each click, so no state from a copy closed earlier carries
    ''' over into the new one.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_NIS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_NIS.Click
        Try
            Dim frm As New frmEnviarNis()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Being modeless, frmEmissaoSubvencao leaves the main menu usable, so another entry can be
    ''' opened while this one is still running.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_ControleSubvencao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_ControleSubvencao.Click
        Try
            Dim frm As New frmEmissaoSubvencao()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The handler name and the class it opens, frmSortConsum, do not match, so the only way to
    ''' find the screen behind this menu entry is to read this handler.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras.Click
        Try
            Dim frm As New frmSortConsum()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The three Ressarcimento entries open three separate classes: frmEmissaoRessInd,
    ''' frmEmissaoRessIndTot and frmEmissaoRessIndTotatlizadorAnual. No parameter distinguishes
    ''' them, so the variant is fixed only by which class is built.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_RessarcimentoIndicadores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_RessarcimentoIndicadores.Click
        Try
            Dim frm As New frmEmissaoRessInd()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal.Click
        ' Nothing is set on frmEmissaoRessIndTot before Show, so it opens in whatever state its
        ' own constructor and Load leave it.
        Try
            Dim frm As New frmEmissaoRessIndTot()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each handler is tied to one menu item through its Handles clause, which requires that item
    ''' to be a WithEvents field of the form. If the item is renamed in the designer, it must be
    ''' renamed here too.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno.Click
        Try
            Dim frm As New frmEmissaoRessIndTotatlizadorAnual()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' frmConvenio115SC receives no input from this window. The owner passed to Show is its only
    ''' link back to the main form.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_Convenio115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_Convenio115.Click
        Try
            Dim frm As New frmConvenio115SC()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '08/03/2010 - Novo projeto TSEE DMR
    Private Sub mnuMovimentacaoArquivos_EnviarDadosConsLivresSef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_EnviarDadosConsLivresSef.Click
        ' The fixed message names no screen, so the user cannot tell from it which of these
        ' entries failed.
        Try
            Dim frm As New frmEnviarDadosLivreSef()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '08/03/2010 - Novo projeto TSEE DMR
    Private Sub mnuMovimentacaoArquivos_ImportarDadosConsLivresSef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_ImportarDadosConsLivresSef.Click
        ' Sending and importing this data are done by separate forms, frmEnviarDadosLivreSef above
        ' and frmImportarDadosLivreSef here. Neither receives anything from this window, so
        ' nothing passes between them through the main form.
        Try
            Dim frm As New frmImportarDadosLivreSef()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' No handler here depends on another having run first, so these menu entries can be used in
    ''' any order.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_EnviarBxRendaJul2010_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_EnviarBxRendaJul2010.Click
        Try
            Dim frm As New frmEmissaoBxRJul2010()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '15/04/2010 - Novo projeto TSEE DMR
    Private Sub mnuMovimentacaoArquivos_EmissaoTseeDmr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_EmissaoTseeDmr.Click
        Try
            ' The menu item EmissaoTseeDmr builds frmEmissaoTseeDmr_v2. To point this entry at a
            ' different screen, only the class in this New needs to change.
            Dim frm As New frmEmissaoTseeDmr_v2()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each export screen (faturas, ANA, subvenções, NF3E) has its own class and receives nothing
    ''' from the main window, so the export's inputs come entirely from the user on that form.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_ExportaFaturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_ExportaFaturas.Click
        Try
            Dim frm As New frmExportaFaturamento()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The export screens in this region are all modeless, so two of them, such as frmExportaANA
    ''' and frmExportaFaturamento, can be open at the same time.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_ExportaDadosAna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_ExportaDadosAna.Click
        Try
            Dim frm As New frmExportaANA()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuMovimentacaoArquivos_ExportaSubvencoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_ExportaSubvencoes.Click
        Try
            Dim frm As New frmExportaSubvencoes()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exporting and cancelling NF3E are handled by separate forms, and neither gets a reference to
    ''' the other from this window.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_NF3E_Exportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_NF3E_Exportar.Click
        Try
            Dim frm As New frmExportaNF3E()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmCancelarNF3E is built without any link to an export form, so it can be opened even when
    ''' no export screen is open.
    ''' </summary>
    Private Sub mnuMovimentacaoArquivos_NF3E_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovimentacaoArquivos_NF3E_Cancelar.Click
        Try
            Dim frm As New frmCancelarNF3E()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Recebimentos de Contas"

    Private Sub mnuRecebimentos_DebitoContaCorrente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecebimentos_DebitoContaCorrente.Click

    End Sub

    Private Sub mnuRecebimentos_DebitoContaCorrente_Boleto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecebimentos_DebitoContaCorrente_Boleto.Click
        Try
            Dim frm As New frmRecArq()
            ' frmRecArq serves three menu entries, and this string is the only thing that differs
            ' between them. It is set before Show so the value is already in place when the form
            ' loads.
            frm.strTipoServ = "Boleto"
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Menu names and strings do not line up one to one: Boleto sends "Boleto", Remessa sends
    ''' "Debitos" and DiretoArrecadadores sends "Guiche". This mapping exists only in these three
    ''' handlers.
    ''' </summary>
    Private Sub mnuRecebimentos_DebitoContaCorrente_Remessa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecebimentos_DebitoContaCorrente_Remessa.Click
        Try
            Dim frm As New frmRecArq()
            ' These literals have no accents. The receiving form gets exactly "Boleto", "Debitos"
            ' or "Guiche", so renaming one here changes what it receives.
            frm.strTipoServ = "Debitos"
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRecebimentos_DiretoArrecadadores_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecebimentos_DiretoArrecadadores.Click
        Try
            Dim frm As New frmRecArq()
            frm.strTipoServ = "Guiche"
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This entry opens frmRecMan, a different class from the frmRecArq used by the three
    ''' file-based receipt entries above, and it sets no service string.
    ''' </summary>
    Private Sub MenuArrecadacaoManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuArrecadacaoManual.Click
        Try
            Dim frm As New frmRecMan()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike frmRecArq, frmDevolucao takes no service string, so the returns screen decides what
    ''' to do entirely on its own.
    ''' </summary>
    Private Sub mnuRecebimentos_Devolucoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecebimentos_Devolucoes.Click
        Try
            Dim frm As New frmDevolucao()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Atendimento Comercial"

    Private Sub mnuAtendimentoComercialUC_Faturamentos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercialUC_Faturamentos.Click
        Try
            Dim frm As New frmArrec()
            ' ShowDialog blocks the main window until the billing history form is closed. This
            ' sets it apart from the modeless screens around it, and only one copy can be open at
            ' a time.
            frm.ShowDialog(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The reaviso and corte entries from here on each open an independent form with Show, so the
    ''' check, issue and delivery screens can all be open at once.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso.Click
        Try
            Dim frm As New frmConfereReaviso()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmReaviso and frmConfereReaviso are separate instances with no reference to each other,
    ''' even when both are open.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_ReavisoCorte_Reaviso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_Reaviso.Click
        Try
            Dim frm As New frmReaviso()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega.Click
        Try
            ' With the default binary comparison, = on strings is case sensitive, so only this
            ' exact company code opens frmConfirmaEntrega. A code left as Nothing compares as an
            ' empty string, so it, like every other code, falls through to the Else branch.
            If (gstrEmpresa_Sigla = "PRITAVEX") Then 'Registrar Entrega de reavisos
                ' Both branches declare frm, but each Dim is scoped to its own branch block. The
                ' two variables therefore do not clash, and their types can differ.
                Dim frm As New frmConfirmaEntrega()
                frm.Show(Me)
            Else 'Entrega dos avisos
                Dim frm As New frmEntregaReaviso()
                frm.Show(Me)
            End If 'sdm_5456 - Implantação de Entrega Para registro de controle

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Issuing cuts and registering them happen on separate screens, frmCortes here and
    ''' frmConfirmaCorte below. This handler only opens the first.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_ReavisoCorte_Corte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_Corte.Click
        Try
            Dim frm As New frmCortes()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmConfirmaCorte opens modeless, so a cut can be registered while the frmCortes screen from
    ''' the entry above stays open.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte.Click
        Try
            Dim frm As New frmConfirmaCorte()
            frm.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Special-cut registration has its own class, frmConfirmaCorteEspecial, and nothing here
    ''' configures either confirmation form, so the difference lies entirely in which class is
    ''' built.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial.Click
        Try
            Dim frm As New frmConfirmaCorteEspecial()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos.Click
        Try
            Dim frm As New frmRelReavisos()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The control report above and this statistical report are two classes with no shared setup
    ''' from this window. Both open modeless.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico.Click
        Try
            Dim frm As New frmRelReavisosEstatistico()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmCadUniDados opens with no arguments and no owner-side setup, like most entries in this
    ''' file.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_ControleCadUnico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_ControleCadUnico.Click
        Try
            Dim frm As New frmCadUniDados()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' frmDeclaracaoQuitacao gets no input from the main window, so whatever the declaration covers
    ''' is chosen on that form.
    ''' </summary>
    Private Sub mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos.Click
        Try
            Dim frm As New frmDeclaracaoQuitacao()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "GER9 Relatório"

    Private Sub mnuRelatorio_ConferenciaFaturamento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelatorio_ConferenciaFaturamento.Click
        Try
            ' frm must exist before the AddHandler because the lambda captures it. The handler is
            ' attached before ShowDialog, which raises Load and returns only after the form
            ' closes, so a handler attached later would never configure this instance.
            Dim frm As New frmRelEFechamento()
            ' SetaDados runs once the form's own Load has set its defaults (Load comes at the first
            ' show), so its settings are the ones kept. This entry passes "nftransicao" with the
            ' flags True, False, the reverse of the annual entry below.
            AddHandler frm.Load, Sub() frm.SetaDados("nftransicao", True, False)
            ' This entry is modal, so the conference report blocks the main window while open. The
            ' annual report, built from the same form class, is modeless.
            frm.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Fechamento_TotalFaturamentoMes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' frmRelEFechamentoVw is a different class from frmRelEFechamento and gets no
            ' SetaDados call. It opens modal, so this handler returns only after the report is
            ' closed.
            Dim frm As New frmRelEFechamentoVw()
            frm.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Fechamento_TotalFaturamentoAnual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelatorio_Fechamento_TotalFaturamentoAnual.Click
        Try
            Dim frm As New frmRelEFechamento()
            ' This is the same form class as the conference report, fed "nf" with the flags
            ' reversed. Since it uses Show, several annual reports can be open side by side.
            AddHandler frm.Load, Sub() frm.SetaDados("nf", False, True)
            ' SetaDados runs inside this call, as part of the Load that Show raises, so an
            ' exception it throws still reaches the Catch below.
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem.Click
        Try
            ' No parameter is passed to frmRelReativosDemandaUltrap_Novo, so all of the report's
            ' inputs come from that form.
            Dim frm As New frmRelReativosDemandaUltrap_Novo()
            frm.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
