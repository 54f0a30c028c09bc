' Declares the fields of a Windows Forms window that the designer-generated constructor and
' Dispose manage, plus private state kept between calls. Among the controls are a user and
' password panel, a reason panel, barcode and invoice entry, a payment date, a bank list, an
' invoice search list and a reprint grid. Private fields hold printing values, DataTables and two
' entity/repository pairs, all created when the form is constructed.
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRecMan
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base Form must exist before InitializeComponent creates and attaches the controls.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call, so the component container is
		' released only then and never from finalization.
		If Disposing Then
			' The container stays Nothing when the designer placed no components that need it.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Form's cleanup runs whether or not Disposing is True.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtMotivo As System.Windows.Forms.TextBox
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents _lblAux_11 As System.Windows.Forms.Label
	Public WithEvents fmeMotivo As System.Windows.Forms.Panel
	Public WithEvents cmbUsuario As System.Windows.Forms.ComboBox
	Public WithEvents txtSenha As System.Windows.Forms.TextBox
	Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
	Public WithEvents _lblAux_10 As System.Windows.Forms.Label
	Public WithEvents fmeSenha As System.Windows.Forms.Panel
	''' <summary>
	''' The grid is an ActiveX control hosted through its interop wrapper, so the COM control must
	''' be registered where the form runs.
	''' </summary>
	Public WithEvents mfgReimprimir As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents cmdEstornaLote As System.Windows.Forms.Button
	Public WithEvents cmdLocalizarValorFatura As System.Windows.Forms.Button
	Public WithEvents txtBarra As System.Windows.Forms.TextBox
	Public WithEvents txtFatura As System.Windows.Forms.TextBox
	Public WithEvents opbFaturas As System.Windows.Forms.RadioButton
	Public WithEvents opbCodBarras As System.Windows.Forms.RadioButton
	Public WithEvents dtpPagamento As System.Windows.Forms.DateTimePicker
	Public WithEvents cmbBancos As System.Windows.Forms.ComboBox
	Friend WithEvents fmelocaliza As System.Windows.Forms.Panel
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents lswfaturas As System.Windows.Forms.ListView
	Friend WithEvents opbTodas As System.Windows.Forms.RadioButton
	Friend WithEvents opbEmAberta As System.Windows.Forms.RadioButton
	Friend WithEvents txtvalorlocaliza As System.Windows.Forms.TextBox
	Friend WithEvents cmdLocalizar As System.Windows.Forms.Button
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents cmbMotivoBaixa As System.Windows.Forms.ComboBox
#End Region

	''' <summary>
	''' Class-level Dim makes these Private, and the single As String applies to both names.
	''' </summary>
	Dim istrFlgst, istrNmBco As String
	Dim iblnReImp As Boolean
	'variáveuis p/impressão
	Dim sNomeBanco, sDataPagamento As String
	Dim dFatura As Double
	Dim sDataFatura As String
	Dim LImagem() As Byte
	'variáveuis p/impressão
	Dim dt, dt2, dt3, dt4 As DataTable
	Dim sNomeRelatorio As String 'Impressão
	''' <summary>
	''' These initializers run before the constructor body, so both pairs exist before any control
	''' is created.
	''' </summary>
	Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
	Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
	Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
	Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
End Class
