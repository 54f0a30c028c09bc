' Declares the designer-generated half of a Friend Windows Forms dialog: its constructor, its
' Dispose override and the fields for its controls and working values. The controls are text
' boxes, date pickers, three ActiveX flex grids, two buttons, labels, a list box and a group box.
' The constructor calls InitializeComponent, which must create them before any handler touches
' them. The Private numeric and string fields after the controls are state that the other parts of
' this partial class share between calls; none of them is assigned here.
Imports AxMSFlexGridLib
Imports dalmera.SuiteClient
Imports dalmera.PDF
Imports dalmera.Util

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because until it does, every WithEvents control field
    ''' below is Nothing and any access to one throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so the component container is
        ' released then and never during finalization.
        If Disposing Then
            ' components stays Nothing when the form holds no container-tracked component, so it
            ' is checked before use.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call always runs, whatever Disposing is, so the form's own resources are
        ' released in both paths.
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' ToolTip1 is not declared WithEvents, so no Handles clause can bind to its events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers in other parts of the class attach through Handles clauses,
    ''' and Public exposes these controls to other code in the assembly.
    ''' </summary>
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents Lixo As System.Windows.Forms.ListBox
    Public WithEvents txtMesano As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAtu As System.Windows.Forms.TextBox
    Public WithEvents txtLeitAnt As System.Windows.Forms.TextBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents txtConsumo As System.Windows.Forms.TextBox
    Public WithEvents DTPProxLeit As System.Windows.Forms.DateTimePicker
    Public WithEvents DTPVectoPP As System.Windows.Forms.DateTimePicker
    Public WithEvents DTPVencto As System.Windows.Forms.DateTimePicker
    Public WithEvents DTPApresenta As System.Windows.Forms.DateTimePicker
    Public WithEvents DTPFaturamento As System.Windows.Forms.DateTimePicker
    Public WithEvents DTPLeitAnt As System.Windows.Forms.DateTimePicker
    Public WithEvents DTPLeitAtu As System.Windows.Forms.DateTimePicker
    Public WithEvents lblLeitAtu As System.Windows.Forms.Label
    Public WithEvents lblFaturamento As System.Windows.Forms.Label
    Public WithEvents lblVencimento As System.Windows.Forms.Label
    Public WithEvents lblApresentacao As System.Windows.Forms.Label
    Public WithEvents lblProxLeit As System.Windows.Forms.Label
    Public WithEvents lblVenctPP As System.Windows.Forms.Label
    Public WithEvents lblLeitAnt As System.Windows.Forms.Label
    Public WithEvents FrameDatas As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These grids are AxHost wrappers around an ActiveX control, so the form can be created only
    ''' where that COM control is registered.
    ''' </summary>
    Public WithEvents GradeTarifa As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents GradeItensTarifab As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents grid As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents lblMesano As System.Windows.Forms.Label
    Public WithEvents lbleitAnterior As System.Windows.Forms.Label
    Public WithEvents lblLeitAtual As System.Windows.Forms.Label
    Public WithEvents lblConsumo As System.Windows.Forms.Label

    ''' <summary>
    ''' Each field starts at its default, Nothing for strings and 0 for numbers, until other code in
    ''' the class assigns it.
    ''' </summary>
    Private istrMesAnoFat As String
    Private istrClasseBX As String
    Private istrBxRenda As String
    Private istrCTRLFalc As String
    Private istrSigla As String
    Private istrTabela As String
    ''' <summary>
    ''' Despite the prefix, these two fields are Long, a 64-bit integer in VB.NET.
    ''' </summary>
    Private iintLimRes As Long
    Private iintLimRur As Long
    Private idblNumNf As Double
    Private idblNsuNr As Double
    Private idblDeduzir As Double
    Private idblTarCons As Double
    Private idblTotalNota As Double
    Private idblTotalLiquid As Double
    Private idblTotalBICMS As Double
    Private idblTotalBICMSST As Double
    Private idblTotalBICMS1 As Double
    Private idblTotalBPCOF As Double
    Private idblTotalBPis As Double
    Private idblTotalBCof As Double
    Private idblPercentual As Double
    Private idblDescBxRenda As Double
    Private idblBaseIcms As Double
    Private idblValorIcms As Double
    Private idblValorIcmsST As Double
    Private iCoefTribIcms1 As Double
    Private iCoefTribIcms As Double
    Private iCoefTribSIcms As Double
    Private idblAliqPIS As Double
    Private idblAliqCOF As Double
    Private idblTotalVlrBaseCip As Double
    Private strIsentoICMS As String
    Private auxTarifaRes As Double
    Private auxPisBxRenda As Double
    Private auxCofBxRenda As Double
    Private auxPisBxRenda1 As Double
    Private auxCofBxRenda1 As Double
    Private auxTotalPisBxRenda As Double
    Private auxTotalCofBxRenda As Double
    Private auxICMSbxRenda As Double
    Private fpFixo As Double
    Private strFP As String
    Private baseConsumoReativo As Double
    Private vlrBaseConsumoReativo As Double
    Private percentual_retencao As Double
    Private valor_retencao As Double
    Private strConvenioDesconto As String
End Class
