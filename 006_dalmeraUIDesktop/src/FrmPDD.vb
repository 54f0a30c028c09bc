' Declares the designer-managed part of a Windows Forms form. The constructor builds the controls
' through InitializeComponent, and Dispose releases the component container before the base form
' cleans up. Most control fields are WithEvents, so handlers elsewhere in the class can attach to
' them with Handles. The private fields hold two entity and repository pairs, six working
' DataTables, a byte array and eight strings, which the form's other methods share.
Imports System.ComponentModel
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports MetroFramework
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.Facade

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FrmPDD
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<Global.System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<Global.System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only for an explicit Dispose call; on the finalizer path the contained
		' components are skipped because they may already be finalized.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' This runs on both paths, so the base Form always releases its own resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkBaixaJudice As System.Windows.Forms.CheckBox
    Public WithEvents dtpBaixa As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Public WithEvents txtResTol As System.Windows.Forms.TextBox
    Public WithEvents cmbOpcao As System.Windows.Forms.ComboBox
    Public WithEvents dtpBase As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents lblCodigoBanco As System.Windows.Forms.Label
    Public WithEvents lblDescricaoBanco As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents cmdAnalisar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdRegistrar As System.Windows.Forms.Button
    Public WithEvents cmdRetirar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents chkDesativados As System.Windows.Forms.CheckBox
    Public WithEvents chkCortados As System.Windows.Forms.CheckBox
#End Region

#Region "Declarações"
    Private istrClasseCabec As String

    ''' <summary>
    ''' VB runs these field initializers after MyBase.New and before InitializeComponent, so both
    ''' pairs exist before any control event raised during setup can use them.
    ''' </summary>
    Dim objAtualizaBancosDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancosDados As New repositorioAtualizaBancoDados

    Dim objExecAtualizaBancosDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancosDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' All six tables start as Nothing, so each must be assigned before it is read.
    ''' </summary>
    Dim dt, dt1, dt2, dt3, dt4, dt5 As DataTable

    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

#End Region

End Class
