Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE.entidadeAtualizaBancoDados
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmEmissaoTseeDmr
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
	Public WithEvents chkMP950 As System.Windows.Forms.CheckBox
	Public WithEvents chkTarifaEspecial As System.Windows.Forms.CheckBox
    Public WithEvents chkREN_821_2018 As System.Windows.Forms.CheckBox
    Public WithEvents txtValida As System.Windows.Forms.TextBox
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents cmdArquivo As System.Windows.Forms.Button
	Public WithEvents opbAnual As System.Windows.Forms.RadioButton
	Public WithEvents opbMensal As System.Windows.Forms.RadioButton
    Public WithEvents chkJun As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents opbXml As System.Windows.Forms.RadioButton
    Public WithEvents opbCsv As System.Windows.Forms.RadioButton
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdValidar As System.Windows.Forms.Button
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents mfgResidencial As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents mfgTotal As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblQtdSemCodFam As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents fbdTsee As System.Windows.Forms.FolderBrowserDialog
#End Region
    'Variavel para guardar nome do arquivo
    Dim istrNmArq As String
    'Data base FN 2019 - NOVO PADRÃO 27/03/2013
    Dim idteBase As Date
    Dim iblnValida As Boolean
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable
    Dim dt5 As DataTable
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim bCarregouform As Boolean = False
End Class
