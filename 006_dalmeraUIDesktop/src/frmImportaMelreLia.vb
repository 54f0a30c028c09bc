' Partial definition of a Windows Forms window: it declares the designer-created buttons, check
' boxes, date picker, progress bar and labels, and adds per-instance fields holding a user id, a
' date range, a calling form, four data tables, a string, two pairs of database-update entity and
' repository objects, and a flag. The constructor wires the controls through InitializeComponent,
' and Dispose releases the component container before the base form.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Collections.Generic
Imports dalmera.UTIL
Imports dalmera.Facade.HandheldSuiteFacade
Imports dalmera.SuiteClient.Suite.Models
Imports BarcodeLib
Imports MetroFramework
Imports MetroFramework.Components
Imports Microsoft.VisualBasic.PowerPacks
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportaMelreLia
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent must run after MyBase.New so the controls exist before any handler or
	''' later code touches them.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are released only on an explicit Dispose; on the finalizer path, other
		' managed objects may already be gone.
		If Disposing Then
			' The container may never have been created, so the check avoids a null reference
			' during disposal.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call always runs, so the window handle and child controls are freed even when
		' components is Nothing.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdLeituras As System.Windows.Forms.Button
	Public WithEvents chkConsumidor As System.Windows.Forms.CheckBox
	Public WithEvents chkLogradouro As System.Windows.Forms.CheckBox
	Public WithEvents chkMedidores As System.Windows.Forms.CheckBox
	Public WithEvents fmeAux As System.Windows.Forms.GroupBox
	Public WithEvents txtSequenciasOs As System.Windows.Forms.TextBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents dtpFimMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_7 As System.Windows.Forms.Label
	Public WithEvents _lblAux_6 As System.Windows.Forms.Label
	Public WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _lblAux_3 As System.Windows.Forms.Label
	Public WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_7 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_6 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_5 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_4 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_3 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_2 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_1 As System.Windows.Forms.Label
	Public WithEvents _lblRegEtapa_0 As System.Windows.Forms.Label
	Public WithEvents lblEtapas As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents lblInfo As System.Windows.Forms.Label
	''' <summary>
	''' This VB6 compatibility label collection is declared separately from the eight individual
	''' _lblAux labels above.
	''' </summary>
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblRegEtapa As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region

	Dim ilngIdUsuarioLC As Integer

	Dim idteIni As Date
	Dim idteFim As Date
	Dim iFrmQuemChama As Form


	''' <summary>
	''' These tables stay Nothing until something assigns them, so code using them must check first.
	''' </summary>
	Dim dt As DataTable
	Dim dt1 As DataTable
	Dim dt2 As DataTable
	Dim dt3 As DataTable
	Private strTrataUC As String

	''' <summary>
	''' The field initializers give each form instance its own objects, created before the
	''' constructor body calls InitializeComponent.
	''' </summary>
	Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
	Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

	Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
	Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

	''' <summary>
	''' Defaults to False until set.
	''' </summary>
	Dim bdataSugerida As Boolean

End Class
