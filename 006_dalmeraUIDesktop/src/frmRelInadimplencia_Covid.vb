' Declares the controls and per-instance state of a Windows Forms dialog: date pickers, option
' buttons, check boxes, text boxes, buttons, a list view and two FlexGrid ActiveX grids. The
' constructor builds these controls through InitializeComponent, and Dispose releases them. With
' Option Strict Off, implicit narrowing conversions and late-bound calls compile throughout this
' class.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing.Bitmap
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRelInadimplencia_Covid
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are released only on an explicit Dispose (Disposing = True), not when called
		' from a finalizer.
		If Disposing Then
			' Stays Nothing when no component needed the container, so it is checked before use.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form's own cleanup runs on both paths.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' WithEvents lets Handles clauses attach to these controls, and reassigning a field moves
	''' those handlers to the new object. ToolTip1 lacks it, so it raises no handled events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpMesAnoInicial As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents dtpDiaMesAnoInicial As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpDiaMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtDir As System.Windows.Forms.TextBox
	Public WithEvents txtVersao As System.Windows.Forms.TextBox
	Public WithEvents opbCSV As System.Windows.Forms.RadioButton
	Public WithEvents opbXML As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents chkConsumoProprio As System.Windows.Forms.CheckBox
	Public WithEvents chkLivres As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents opbIrrecuperaveis As System.Windows.Forms.RadioButton
	Public WithEvents opbInadimplencia As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents lsvMeses As System.Windows.Forms.ListView
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	''' <summary>
	''' These grids wrap the MSFlexGrid COM control, so that control must be registered on the
	''' machine at run time.
	''' </summary>
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents mfgFaturado As AxMSFlexGridLib.AxMSFlexGrid
#End Region

    Dim istrNmArq As String
    ''' <summary>
    ''' The upper bound is 100, so the array holds 101 elements, indexed 0 to 100.
    ''' </summary>
    Dim ilngPerAno(100) As Integer
    Dim idteBase As Date
    Dim istrCaminho As String
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dtinterno As DataTable
    ''' <summary>
    ''' These initializers run during construction after MyBase.New and before InitializeComponent.
    ''' Each New creates a separate instance, so the two entity and repository pairs share no state.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
End Class
