Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    Dim classeImpressao As New clsImpressaoFaturas_v2

    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    'Form substitui Dispose para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_17 As System.Windows.Forms.GroupBox
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeAguarde As System.Windows.Forms.Panel
    Public WithEvents cmdCancelaMotivo As System.Windows.Forms.Button
    Public WithEvents cmdGravaMotivo As System.Windows.Forms.Button
    Public WithEvents txtMotivo As System.Windows.Forms.TextBox
    Public WithEvents lblMotNumNf As System.Windows.Forms.Label
    Public WithEvents lblMotMesAno As System.Windows.Forms.Label
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Public WithEvents _lblAuxi_99 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents fmeMotivo As System.Windows.Forms.Panel
    Public WithEvents cmdGravaPrazo As System.Windows.Forms.Button
    Public WithEvents cmdFecharPedidoPrazo As System.Windows.Forms.Button
    Public WithEvents txtSolicitantePrazo As System.Windows.Forms.TextBox
    Public WithEvents dtpPrazo As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAuxi_100 As System.Windows.Forms.Label
    Public WithEvents _lblAuxi_101 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_6 As System.Windows.Forms.GroupBox
    Public WithEvents labelMesAno As System.Windows.Forms.Label
    Public WithEvents _lblAuxi_96 As System.Windows.Forms.Label
    Public WithEvents labelNumNf As System.Windows.Forms.Label
    Public WithEvents _lblAuxi_97 As System.Windows.Forms.Label
    Public WithEvents labelVencimento As System.Windows.Forms.Label
    Public WithEvents _lblAuxi_98 As System.Windows.Forms.Label
    Public WithEvents labelValor As System.Windows.Forms.Label
    Public WithEvents _fmeAux_5 As System.Windows.Forms.GroupBox
    Public WithEvents labelStatusPrazo As System.Windows.Forms.Label
    Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
    Public WithEvents _lblAuxi_95 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_11 As System.Windows.Forms.GroupBox
    Public WithEvents fmePedidoDePrazo As System.Windows.Forms.Panel
    Public WithEvents optEstornar As System.Windows.Forms.RadioButton
    Public WithEvents cmdFecharImp As System.Windows.Forms.Button
    Public WithEvents optDemon As System.Windows.Forms.RadioButton
    Public WithEvents optVia2 As System.Windows.Forms.RadioButton
    Public WithEvents optpPrz As System.Windows.Forms.RadioButton
    Public WithEvents cmdExecutar As System.Windows.Forms.Button
    Public WithEvents _fmeAux_7 As System.Windows.Forms.GroupBox
    Public WithEvents mfgFaturas As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents fmeFaturas As System.Windows.Forms.GroupBox
    Public WithEvents txtRegistros As System.Windows.Forms.TextBox
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdConvenios As System.Windows.Forms.Button
    Public WithEvents cmdNis As System.Windows.Forms.Button
    Public WithEvents cmdExtrato As System.Windows.Forms.Button
    Public WithEvents cmdHistorico As System.Windows.Forms.Button
    Public WithEvents cmdReclamacao As System.Windows.Forms.Button
    Public WithEvents cmdServicos As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents cmdProximo As System.Windows.Forms.Button
    Public WithEvents cmdAnterior As System.Windows.Forms.Button
    Public WithEvents fmeBotoes As System.Windows.Forms.GroupBox
    Public WithEvents txtCdCane As System.Windows.Forms.TextBox
    Public WithEvents txtTarifa As System.Windows.Forms.TextBox
    Public WithEvents txtRegiao As System.Windows.Forms.TextBox
    Public WithEvents txtFaseUc As System.Windows.Forms.TextBox
End Class
