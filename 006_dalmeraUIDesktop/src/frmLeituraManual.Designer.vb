Partial Class frmLeituraManual 
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Private objBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados()
    Private repBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados()
    Private mouseSobreGrid As Boolean = False
    Public WithEvents cmdTarifaBranca As System.Windows.Forms.Button
    Public WithEvents cmdFecharBranca As System.Windows.Forms.Button
    Public WithEvents cmdOkBranca As System.Windows.Forms.Button
    Public WithEvents txtResPonta As System.Windows.Forms.TextBox
    Public WithEvents txtkWhPonta As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAtualPonta As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAnterPonta As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAnterIntermediario As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAtualIntermediario As System.Windows.Forms.TextBox
    Public WithEvents txtResIntermediario As System.Windows.Forms.TextBox
    Public WithEvents txtkWhIntermediario As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAnterForaPonta As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAtualForaPonta As System.Windows.Forms.TextBox
    Public WithEvents txtResForaPonta As System.Windows.Forms.TextBox
    Public WithEvents txtkWhForaPonta As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_24 As System.Windows.Forms.Label
    Public WithEvents _lblAux_25 As System.Windows.Forms.Label
    Public WithEvents _lblAux_26 As System.Windows.Forms.Label
    Public WithEvents _lblAux_27 As System.Windows.Forms.Label
    Public WithEvents _lblAux_28 As System.Windows.Forms.Label
    Public WithEvents _lblAux_29 As System.Windows.Forms.Label
    Public WithEvents _lblAux_30 As System.Windows.Forms.Label
    Public WithEvents _FrameGenerico_0 As System.Windows.Forms.Panel
    Public WithEvents _lblGenerico_0 As System.Windows.Forms.Label
    Public WithEvents fmeTarifaBranca As System.Windows.Forms.Panel
    Public WithEvents cmdIrrigante As System.Windows.Forms.Button
    Public WithEvents cmdFecharIrrigante As System.Windows.Forms.Button
    Public WithEvents cmdOkIrrigante As System.Windows.Forms.Button
    Public WithEvents txtIrriganteResiduo As System.Windows.Forms.TextBox
    Public WithEvents txtIrrigantekWh As System.Windows.Forms.TextBox
    Public WithEvents txtIrriganteLAtual As System.Windows.Forms.TextBox
    Public WithEvents txtIrriganteLAnt As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_21 As System.Windows.Forms.Label
    Public WithEvents _lblAux_20 As System.Windows.Forms.Label
    Public WithEvents _lblAux_19 As System.Windows.Forms.Label
    Public WithEvents _lblAux_18 As System.Windows.Forms.Label
    Public WithEvents _FrameGenerico_5 As System.Windows.Forms.Panel
    Public WithEvents _lblGenerico_19 As System.Windows.Forms.Label
    Public WithEvents fmeIrrigante As System.Windows.Forms.Panel
    Public WithEvents cmdReverso As System.Windows.Forms.Button
    Public WithEvents txtReversoResiduo As System.Windows.Forms.TextBox
    Public WithEvents cmdReversoOk As System.Windows.Forms.Button
    Public WithEvents cmdReversoFechar As System.Windows.Forms.Button
    Public WithEvents txtReversokWh As System.Windows.Forms.TextBox
#End Region
End Class
