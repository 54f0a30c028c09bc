' Holds the Windows Forms scaffolding for an export and print form. The constructor builds the
' controls, and Dispose releases the designer's component container before handing off to the base
' form. The WithEvents fields expose checkboxes, text boxes, buttons, progress bars and a
' month/year picker so handlers can bind to them. The private fields keep paths, table names,
' integer limits, an export flag, data access objects, DataTables, an image byte array and company
' detail strings as state for the form's code. Option Strict Off allows late binding and implicit
' narrowing conversions throughout the class.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports GemBox.Spreadsheet

Imports dalmera.BLL.UI

Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRelSampNovo
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' MyBase.New must run first so the base Form exists before InitializeComponent creates and
		' adds controls to it.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only when Disposing is True; on the finalizer path only
		' the base call runs.
		If Disposing Then
			' components stays Nothing when the designer created no container-owned components, so
			' it is checked before use.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Dispose runs in both cases so the window handle and child controls are
		' released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets Handles clauses bind to these controls, and reassigning such a field moves
	''' its handlers to the new instance.
	''' </summary>
	Public WithEvents cmdSiase As System.Windows.Forms.Button
	Public WithEvents chkTarifaBranca As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoBx As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
	Public WithEvents chkMicroGeracao As System.Windows.Forms.CheckBox
	Public WithEvents chkUsina As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoAConvencional As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoAHorosazonal As System.Windows.Forms.CheckBox
	Public WithEvents chkGrupoALivre As System.Windows.Forms.CheckBox
	Public WithEvents chkIrrigante As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents txtArquivoRefaturado As System.Windows.Forms.TextBox
	Public WithEvents txtArquivoRegular As System.Windows.Forms.TextBox
	Public WithEvents cmdPasta As System.Windows.Forms.Button
	Public WithEvents txtDir As System.Windows.Forms.TextBox
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Public WithEvents ProgressBarPre As System.Windows.Forms.ProgressBar
	Public WithEvents ProgressBarArq As System.Windows.Forms.ProgressBar
	Public WithEvents chkReceitakWhBan As System.Windows.Forms.CheckBox
	Public WithEvents chkCasaDecimal As System.Windows.Forms.CheckBox
	Public WithEvents chkExportaDescritivo As System.Windows.Forms.CheckBox
	Public WithEvents cmbCaracter As System.Windows.Forms.ComboBox
	Public WithEvents _lblAux_4 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents lblInfoArq As System.Windows.Forms.Label
	Public WithEvents lblPercArq As System.Windows.Forms.Label
	Public WithEvents lblInfoPre As System.Windows.Forms.Label
	''' <summary>
	''' Friend limits this dialog and the controls below to the same assembly, unlike the Public
	''' fields above.
	''' </summary>
	Friend WithEvents fbdSamp As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents txt_Energ_Inj_Enel As System.Windows.Forms.TextBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lbl_Perc_Desc_Perda As System.Windows.Forms.Label
#End Region

	Private ifrmDir As frmDir
	Private istrCaminho As String
	Private istrTabela As String
	Private istrTab945 As String
	Private ilngLimRes As Integer
	Private ilngLimRur As Integer
	Private iblnExporta As Boolean
	''' <summary>
	''' These New initializers run right after MyBase.New and before InitializeComponent, so the
	''' objects exist before any control event fires.
	''' </summary>
	Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
	Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' The DataTables stay Nothing until assigned, so code that reads them must run after they are
    ''' filled.
    ''' </summary>
    Private dt As DataTable
	Private dt1 As DataTable
	Private dt2 As DataTable
	Private dt3 As DataTable
	''' <summary>
	''' LImagem is Nothing until assigned and is declared with no fixed length.
	''' </summary>
	Private LImagem() As Byte
	Private sNomeEmpresa As String
	Private sEnderecoEmpresa As String
	Private sCepEmpresa As String
	Private sCidadeEmpresa As String
	Private sUFempresa As String
	Private sBairroEmpresa As String
	Private sFoneEmpresa As String
	Private sWebEmpresa As String
	
End Class
