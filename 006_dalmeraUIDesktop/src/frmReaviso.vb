' Declares a Windows Forms dialog with filter check boxes, bank and route list views, two flex
' grids, a progress bar and filter, process, print and close buttons. It also holds form-level
' state: the login and database name captured at creation, data tables, a report name, image
' bytes, company details and completion flags. The constructor builds the controls, and Dispose
' releases the component container before base disposal.
Option Strict Off
Option Explicit On
#Region "Base class"
Imports dalmera.Util.Conversao
#End Region

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Windows.Forms.ListView

Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmReaviso
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkModelo2 As System.Windows.Forms.CheckBox
	Public WithEvents txtValor As System.Windows.Forms.TextBox
	Public WithEvents chkGambiarra As System.Windows.Forms.CheckBox
	Public WithEvents chkEntrega As System.Windows.Forms.CheckBox
	''' <summary>
	''' The two flex grids are ActiveX controls hosted through interop wrappers, unlike the other
	''' native controls.
	''' </summary>
	Public WithEvents mfgNaoEntrou As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lsvBancos As System.Windows.Forms.ListView
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Public WithEvents opbRota As System.Windows.Forms.RadioButton
    Public WithEvents lsvRotas As System.Windows.Forms.ListView
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents chkIncluirCortados As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirIlumPub As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirConsProp As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirDesligados As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirJudice As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirReserva As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirPagtoGoverno As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirPublico As System.Windows.Forms.CheckBox
    Public WithEvents chkIncluirGrupoA As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents cmdFiltrar As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents chktodasrotas As System.Windows.Forms.CheckBox
    Friend WithEvents chktodosbancos As System.Windows.Forms.CheckBox
    Friend WithEvents chkdebitos As System.Windows.Forms.CheckBox
    Friend WithEvents chkarrecadacao As System.Windows.Forms.CheckBox
#End Region

    ''' <summary>
    ''' These initializers run once, when the form instance is created, so later changes to vUsuario
    ''' or vMySqlDataBase are not seen here; a Nothing vUsuario at that moment makes construction
    ''' throw.
    ''' </summary>
    Private gstrNmEstacao As String = vUsuario.LOGIN
    Private gstrDataBase As String = vMySqlDataBase

    ''' <summary>
    ''' Each form instance gets its own entity and repository object.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' The three tables stay Nothing until assigned.
    ''' </summary>
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable

    Dim sNomeRelatorio As String
    ''' <summary>
    ''' Nothing until assigned; no array is allocated here.
    ''' </summary>
    Dim Limagem() As Byte

    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    ''' <summary>
    ''' A Boolean despite its prefix, starting as False.
    ''' </summary>
    Dim sTerminouExecucao As Boolean = False
    ''' <summary>
    ''' Public, so code outside the form can set or read it before or after showing; defaults to
    ''' False.
    ''' </summary>
    Public sExecutaAutomatico As Boolean = False

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' Field initializers run after MyBase.New and before InitializeComponent, so the captured
		' fields exist before any control is created.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' When Disposing is False, as from a finalizer, the managed component container is left
		' alone.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base form is disposed in both cases.
		MyBase.Dispose(Disposing)
	End Sub
#End Region

End Class
