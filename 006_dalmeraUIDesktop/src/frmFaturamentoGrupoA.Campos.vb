' Keeps the field state of the group A billing form. One routine decides which reading, demand,
' reactive and generation inputs can be edited and which group boxes show. One turns a pair of
' meter readings into a billed quantity. One returns every identifier, flag, rate and displayed
' value to its default. The flags read by the enabling routine are the same fields the reset
' routine sets to False, so a reset followed by the enabling routine leaves the generation and
' partially captive inputs disabled until those flags are loaded again. The consumption routine
' parses all of its inputs from display text and writes its result straight into the target box.
Imports AutoUpdateBatch
Imports BarcodeLib
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports dalmera.BLL
Imports dalmera.Domain.Contract.Service
Imports dalmera.Domain.Enumeration
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports dalmera.SuiteClient
Imports dalmera.SuiteClient.Domain.ClientSolicitacaoFaturamento
Imports dalmera.SuiteClient.Domain.ClientSolicitacaoProcessar
Imports dalmera.SuiteClient.Domain.ClientUnidadesAtivo
Imports dalmera.SuiteClient.Domain.Enumerations
Imports dalmera.Util
Imports MetroFramework
Imports System.DirectoryServices
Imports System.Net.Http
Imports System.Net.Http.Headers

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    'Variavels para tratar os valores dos campos

    Private Sub HabilitaCampos()
        ' Editing is allowed for the SUPORTE login in any letter case, or for any user when the
        ' month/year text exactly equals faturamento_atual. Every other month stays read-only.
        Dim blnUsa As Object = (If(vUsuario.LOGIN.ToUpper() = "SUPORTE" OrElse txtMesAno.Text = faturamento_atual, True, False))

        ' Modality AG locks all reading and residual inputs for consumption, demand and reactive
        ' values, on both the P and FP sides.
        txtLeituraAtualP.Enabled = blnUsa And (strModalidade <> "AG")
        txtResiduoP.Enabled = blnUsa And (strModalidade <> "AG")
        txtLeituraAtualFP.Enabled = blnUsa And (strModalidade <> "AG")
        txtResiduoFP.Enabled = blnUsa And (strModalidade <> "AG")

        ' The injected-energy inputs depend only on the microgeneration flag, so they stay
        ' editable under modality AG when that flag is set.
        txtInjetadoAtualP.Enabled = (blnUsa And (blnMicroGeracao))
        txtResiduoInjetadoP.Enabled = (blnUsa And (blnMicroGeracao))
        txtInjetadoAtualFP.Enabled = (blnUsa And (blnMicroGeracao))
        txtResiduoInjetadoFP.Enabled = (blnUsa And (blnMicroGeracao))

        ' Modality AV locks only the P demand fields. The FP demand fields stay open under AV and
        ' close only under AG.
        txtDemandaAtualP.Enabled = (blnUsa And (strModalidade <> "AV") And (strModalidade <> "AG"))
        txtResiduoDemandaP.Enabled = (blnUsa And (strModalidade <> "AV") And (strModalidade <> "AG"))
        txtDemandaAtualFP.Enabled = blnUsa And (strModalidade <> "AG")
        txtResiduoDemandaFP.Enabled = blnUsa And (strModalidade <> "AG")

        txtConsumoReativoAtualP.Enabled = (blnUsa And (strModalidade <> "AG"))
        txtResiduoConsumoReativoP.Enabled = (blnUsa And (strModalidade <> "AG"))
        txtConsumoReativoAtualFP.Enabled = (blnUsa And (strModalidade <> "AG"))
        txtResiduoConsumoReativoFP.Enabled = (blnUsa And (strModalidade <> "AG"))

        ' Reactive demand follows the same split as demand: AV and AG lock the P side, and only AG
        ' locks the FP side.
        txtDemandaReativaAtualP.Enabled = (blnUsa And (strModalidade <> "AV") And (strModalidade <> "AG"))
        txtResiduoDemandaReativaP.Enabled = (blnUsa And (strModalidade <> "AV") And (strModalidade <> "AG"))
        txtDemandaReativaAtualFP.Enabled = blnUsa And (strModalidade <> "AG")
        txtResiduoDemandaReativaFP.Enabled = blnUsa And (strModalidade <> "AG")

        ' These two skip the month and login check, so a partially captive unit can edit them even
        ' in a closed month.
        txtMWhMedio.Enabled = (blnParcialmenteCativo)
        txtMWhHoras.Enabled = (blnParcialmenteCativo)

        ' The save buttons follow only the month and login check, not the modality.
        btnSalvarLeituras.Enabled = blnUsa
        btnSalvarFatura.Enabled = blnUsa

        grpHorosazonalSCEE.Visible = blnMicroGeracao
        grpHorosazonalParcialmenteCativo.Visible = blnParcialmenteCativo
        grpAutoProdutor.Visible = blnAutoProdutor

        ' Under AG the label reads "Red.Ger.", but the same txtPerdas value still feeds
        ' CalculaConsumo.
        lblPerdas.Text = If(strModalidade = "AG", "Red.Ger.", "Perdas")
    End Sub

    ''' <summary>
    ''' Derives a billed quantity from two register readings: the difference (with rollover), times
    ''' the meter constant, plus or minus the share given by txtPerdas, plus a residual. For
    ''' example, previous 1000, current 1500, constant 2, losses 0,02 and residual 10 give 500, then
    ''' 1000, then 1020, then 1030. With reverso the losses are subtracted instead, giving 990.
    ''' </summary>
    Private Sub CalculaConsumo(campo_leitura_anterior As TextBox,
                               campo_leitura_atual As TextBox,
                               campo_residuo_consumo As TextBox,
                               campo_constante As TextBox,
                               campo_consumo As TextBox,
                               Optional ByVal reverso As Boolean = False)

        ' Each Text is converted implicitly to Double under the current culture. An empty or
        ' non-numeric box raises an exception here, before anything is written.
        Dim dbl_leitura_anterior As Double = campo_leitura_anterior.Text
        Dim dbl_leitura_atual As Double = campo_leitura_atual.Text
        Dim dbl_residuo_consumo As Double = campo_residuo_consumo.Text
        Dim dbl_constante As Double = campo_constante.Text
        Dim dbl_perdas As Double = txtPerdas.Text

        Dim dblConsumo As Double = 0

        If dbl_leitura_atual < dbl_leitura_anterior Then
            ' The wrap point is one more than the all-nines number with as many digits as the
            ' whole part of the previous reading. For example, previous 9850 and current 120 give
            ' 9999 + 1 + 120 - 9850 = 270.
            dblConsumo = Math.Pow(10, Math.Truncate(dbl_leitura_anterior).ToString("0").Length) + dbl_leitura_atual - dbl_leitura_anterior
        Else
            dblConsumo = dbl_leitura_atual - dbl_leitura_anterior
        End If

        ' A zero or negative constant counts as 1, so an unset constant (reset value 0,00000) does
        ' not zero the result.
        dblConsumo = dblConsumo * If(dbl_constante <= 0, 1, dbl_constante)

        ' Losses are a fraction of the already scaled consumption, and negative losses count as
        ' zero.
        dblConsumo = dblConsumo + (dblConsumo * If(dbl_perdas <= 0, 0, dbl_perdas) * If(reverso, -1, 1))

        ' The residual is added last, so neither the constant nor the losses scale it.
        dblConsumo = dblConsumo + dbl_residuo_consumo

        ' The result is written with thousands grouping and five decimals, using the current
        ' culture's separators.
        campo_consumo.Text = dblConsumo.ToString("#,##0.00000")
    End Sub

    ''' <summary>
    ''' Returns the form to an empty state between consumers. It clears keys and location codes,
    ''' restores the default text of every input and total, and clears all consumer flags, tax rates
    ''' and both grids. It does not call HabilitaCampos, so the enabled and visible states stay as
    ''' they were until that runs.
    ''' </summary>
    Private Sub ResetaCampos()
        strMesAno = ""
        strAnomesFat = ""
        strMesAnoRef = ""
        strNumNF = ""
        lngConsId = 0
        lngUnidId = 0
        lngMatricula = 0
        lngIdLeitura = 0
        lngCodCidade = 0
        strUF = ""
        strIBGE = ""
        ' The class code resets to "0000" rather than to an empty string.
        strCodClasse = "0000"
        blnExisteLeitura = False

        ' The presentation date comes from dtApresentacao, which this routine leaves unchanged.
        txtDataApresentacao.Text = dtApresentacao.ToShortDateString
        txtConsumidor.Text = String.Empty
        txtTA.Text = String.Empty
        txtClasse.Text = String.Empty
        ' The constants use five decimals, the same precision CalculaConsumo writes.
        txtConstantekWhP.Text = "0,00000"
        txtConstantekWhFP.Text = "0,00000"
        txtConstantekWP.Text = "0,00000"
        txtConstantekWFP.Text = "0,00000"
        txtConstanteKVArhP.Text = "0,00000"
        txtConstanteKVArhFP.Text = "0,00000"


        txtkWContratadaAnteriorP.Text = "0,00"
        txtkWContratadaAnteriorFP.Text = "0,00"
        txtkWContratadaP.Text = "0,00"
        txtkWContratadaFP.Text = "0,00"

        txtPerdas.Text = "0,00"

        '-------------------------
        txtLeituraAnteriorP.Text = "0,00"
        txtLeituraAtualP.Text = "0,00"
        txtResiduoP.Text = "0,00"
        txtConsumoP.Text = "0,00"

        txtLeituraAnteriorFP.Text = "0,00"
        txtLeituraAtualFP.Text = "0,00"
        txtResiduoFP.Text = "0,00"
        txtConsumoFP.Text = "0,00"

        '-------------------------
        txtInjetadoAnteriorP.Text = "0,00"
        txtInjetadoAtualP.Text = "0,00"
        txtResiduoInjetadoP.Text = "0,00"
        txtInjetadoP.Text = "0,00"

        txtInjetadoAnteriorFP.Text = "0,00"
        txtInjetadoAtualFP.Text = "0,00"
        txtResiduoInjetadoFP.Text = "0,00"
        txtInjetadoFP.Text = "0,00"

        '-------------------------
        txtDemandaAnteriorP.Text = "0,00"
        txtDemandaAtualP.Text = "0,00"
        txtResiduoDemandaP.Text = "0,00"
        txtDemandaP.Text = "0,00"

        txtDemandaAnteriorFP.Text = "0,00"
        txtDemandaAtualFP.Text = "0,00"
        txtResiduoDemandaFP.Text = "0,00"
        txtDemandaFP.Text = "0,00"

        '-------------------------
        txtConsumoReativoAnteriorP.Text = "0,00"
        txtConsumoReativoAtualP.Text = "0,00"
        txtResiduoConsumoReativoP.Text = "0,00"
        txtConsumoReativoP.Text = "0,00"

        txtConsumoReativoAnteriorFP.Text = "0,00"
        txtConsumoReativoAtualFP.Text = "0,00"
        txtResiduoConsumoReativoFP.Text = "0,00"
        txtConsumoReativoFP.Text = "0,00"

        '-------------------------
        txtDemandaReativaAnteriorP.Text = "0,00"
        txtDemandaReativaAtualP.Text = "0,00"
        txtResiduoDemandaReativaP.Text = "0,00"
        txtDemandaReativaP.Text = "0,00"

        txtDemandaReativaAnteriorFP.Text = "0,00"
        txtDemandaReativaAtualFP.Text = "0,00"
        txtResiduoDemandaReativaFP.Text = "0,00"
        txtDemandaReativaFP.Text = "0,00"

        '-------------------------
        txtMWhMedio.Text = "0,00"
        txtMWhHoras.Text = "0,00"

        '-------------------------
        txtConsumoPontaReferenciaAnteriorAP.Text = "0,00"
        txtConsumoForaPontaReferenciaAnteriorAP.Text = "0,00"

        '-------------------------
        txtQtdGeracao.Text = "0,00"

        '-------------------------
        txtDescontoProvisorioEnergia.Text = "0,00%"
        txtReferenciaDescontoProvisorioEnergia.Text = ""
        txtDescontoProvisorioDemanda.Text = "0,00%"
        txtReferenciaDescontoProvisorioDemanda.Text = ""

        txtDescontoRealEnergia.Text = "0,00%"
        txtReferenciaDescontoRealEnergia.Text = ""
        txtDescontoRealDemanda.Text = "0,00%"
        txtReferenciaDescontoRealDemanda.Text = ""
        txtQtdEnergiaDescontoReal.Text = "0,00"
        txtPercentualDescontoProvisorioEnergiaAnterior.Text = "0,00%"
        txtQtdDemandaDescontoRealPonta.Text = "0,00"
        txtQtdDemandaDescontoRealForaPonta.Text = "0,00"
        txtPercentualDescontoProvisorioDemandaAnterior.Text = "0,00%"

        '-------------------------
        txtReferenciaPrecoMedio.Text = ""
        txtPrecoMedio.Text = "0,00"
        txtConsumoTotalPrecoMedio.Text = "0,00"
        txtEnergiaComprada.Text = "0,00"

        '-------------------------
        txtBaseICMSAuxiliar.Text = "0,00"
        txtValorICMSAuxiliar.Text = "0,00"

        '-------------------------
        txtAliqPISST.Text = "0,00"
        txtBasePISST.Text = "0,00"
        txtValorPISST.Text = "0,00"

        '-------------------------
        txtAliqCOFINSST.Text = "0,00"
        txtBaseCOFINSST.Text = "0,00"
        txtValorCOFINSST.Text = "0,00"

        '-------------------------
        txtAliqICMSST.Text = "0,00"
        txtBaseICMSST.Text = "0,00"
        txtValorICMSST.Text = "0,00"


        '-------------------------
        lblTotalPIS.Text = "0,00"
        lblTotalPISST.Text = "0,00"
        lblTotalCOFINS.Text = "0,00"
        lblTotalCOFINSST.Text = "0,00"
        lblTotalICMS.Text = "0,00"
        lblTotalICMSST.Text = "0,00"
        lblTotal.Text = 0

        '------------------------------------------------------------------
        blnParcialmenteCativo = False
        blnLivre = False
        blnAutoProdutor = False
        blnLivreVerde = False
        blnLivreEspecial = False
        blnPeriodoTeste = False
        blnMicroGeracao = False
        blnDemandaIsentaICMS = False
        blnCalculaICMSDemandaLida = False
        blnIsentoIluminacaoPublica = False
        blnLeituraReativo = False
        blnCobrarReativo = False
        blnIsentoICMS = False

        '------------------------------------------------------------------
        dteInicioPeriodoTeste = "01/01/1900"
        dteFimPeriodoTeste = "01/01/1900"

        dblAliquotaICMS = 0
        dblAliquotaPIS = 0
        dblAliquotaCOFINS = 0
        dblAliquotaIBS = 0
        dblAliquotaCBS = 0

        ' Columns are cleared before the grid is unbound, so no column from the previous
        ' consumer's binding survives.
        dgvItensFaturados.Columns.Clear()
        dgvItensFaturados.DataSource = Nothing

        'Limpa abas de Geração
        chkAlocarMesesAnteriores.Checked = False
        dgvGeracao.Columns.Clear()
        dgvGeracao.DataSource = Nothing
    End Sub

End Class
