<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmEnviarBcos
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
	Public WithEvents txtConta As System.Windows.Forms.TextBox
	Public WithEvents txtLivro As System.Windows.Forms.TextBox
	Public WithEvents txtZona As System.Windows.Forms.TextBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents cmbDiaVenc As System.Windows.Forms.ComboBox
	Public WithEvents chkMovtoExclui As System.Windows.Forms.CheckBox
	Public WithEvents cbProcessar As System.Windows.Forms.Button
	Public WithEvents cbSalvarArq As System.Windows.Forms.Button
	Public WithEvents cbxBanco As System.Windows.Forms.ComboBox
	Public WithEvents txtDir As System.Windows.Forms.TextBox
	Public WithEvents txtSequencial As System.Windows.Forms.TextBox
	Public WithEvents chkTrans As System.Windows.Forms.CheckBox
	Public WithEvents cmdGerar As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents lvRota As System.Windows.Forms.ListView
	Public WithEvents pgb As System.Windows.Forms.ProgressBar
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents lblZlc As System.Windows.Forms.Label
	Public WithEvents _lblUCDados_13 As System.Windows.Forms.Label
    Friend WithEvents chktodas As System.Windows.Forms.CheckBox
    Friend WithEvents fbdBanco As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblTipoArquivo As System.Windows.Forms.Label
    Friend WithEvents chkRota As System.Windows.Forms.CheckBox
    Friend WithEvents optA As System.Windows.Forms.RadioButton
    Friend WithEvents optB As System.Windows.Forms.RadioButton
    Friend WithEvents chkXML As System.Windows.Forms.CheckBox
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents tlpPrincipal_tlpLinha1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpPrincipal As RoundRectGroupBox
    Friend WithEvents tlpPrincipal As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpPrincipal_tlpLinha2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpRota As System.Windows.Forms.GroupBox
    Friend WithEvents tlpPrincipal_tlpLinha2_tlpRota As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpPrincipal_tlpLinha1_tlpLinha5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkMobile As System.Windows.Forms.CheckBox
    Friend WithEvents tlpPrincipal_Linha3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents grpPagasPorPix As System.Windows.Forms.GroupBox
    Friend WithEvents chkPagasPix As System.Windows.Forms.CheckBox
    Friend WithEvents tlpPrincipal_tlpLinha2_tlpPagasPix As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDataPagamento As System.Windows.Forms.Label
    Friend WithEvents dtpDataPagamento As System.Windows.Forms.DateTimePicker
#End Region
    Private intBcoId As Integer
    Private iintBanID As Object
    Private strsql As String
    Private istrMesAnoAnt As String
    Private strBanco As String
    Private strPath As String
    Private strTabela As String
    Private intBanID As String
    Private lngSequencial As Integer
    Private strNomeArquivo As String
    Private strNomeArquivoSecundario As String
    Private strExtensaoArq As String
    Private strConvenio As String
    Private strNrBco As String
    Private strNmBco As String
    Public sRemessaBoleto As String
    Private LImagem() As Byte
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    Private scpfCNPF As String
    Private sFiltraBancos As String
End Class
