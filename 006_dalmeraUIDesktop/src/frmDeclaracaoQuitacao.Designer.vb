<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmDeclaracaoQuitacao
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
	Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
	Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents _fmeAux_5 As System.Windows.Forms.GroupBox
    Public WithEvents chkFaturas As System.Windows.Forms.CheckBox
	Public WithEvents chkRota As System.Windows.Forms.CheckBox
	Public WithEvents lsvRotas As System.Windows.Forms.ListView
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents txtConsId As System.Windows.Forms.TextBox
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents chkZLC As System.Windows.Forms.CheckBox
	Public WithEvents _lblAux_1 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents chkLigados As System.Windows.Forms.CheckBox
	Public WithEvents chkCortados As System.Windows.Forms.CheckBox
	Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents ProgressBarF As System.Windows.Forms.ProgressBar
	Public WithEvents ProgressBarG As System.Windows.Forms.ProgressBar
	Public WithEvents lblPercG As System.Windows.Forms.Label
	Public WithEvents lblInfoG As System.Windows.Forms.Label
	Public WithEvents lblPrecF As System.Windows.Forms.Label
	Public WithEvents lblInfoF As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
	Friend WithEvents dtpAno As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFaturas As System.Windows.Forms.DateTimePicker
    Friend WithEvents lsvDia As System.Windows.Forms.ListView
	Friend WithEvents lsvPendentes As System.Windows.Forms.ListView
    Friend WithEvents lsvFaturas As System.Windows.Forms.ListView
#End Region

	Private gstrDataBase As String = moduleGlobal.vMySqlDataBase
	Private objAtualizaBancoDados As dalmera.ENTIDADE.entidadeAtualizaBancoDados = New dalmera.ENTIDADE.entidadeAtualizaBancoDados()
	Private repositorioAtualizaBancoDados As dalmera.BLL.Repositorio.repositorioAtualizaBancoDados = New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados()
	Private sNomeRelatorio As String
	Private sNomeEmpresa As String
	Private sEnderecoEmpresa As String
	Private sCepEmpresa As String
	Private sCidadeEmpresa As String
	Private sUFempresa As String
	Private sBairroEmpresa As String
	Private sFoneEmpresa As String
	Private sWebEmpresa As String
	Private sCpfCnpj As String
	Private sIE As String
	Private dt As System.Data.DataTable
	Private dt1 As System.Data.DataTable
	Private dt2 As System.Data.DataTable
	Private dtinterno As System.Data.DataTable
	Private Limagem As Byte()
	Private bQuitacao As Boolean
End Class
