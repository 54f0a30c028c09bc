Imports Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' InitializeComponent must run before any control field is used. Until then every WithEvents
	''' field is Nothing.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only when Disposing is True. On the finalizer path they
        ' may already have been collected.
        If Disposing Then
            ' components stays Nothing when the designer created no component that needs a
            ' container.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
		' The base form is disposed on both paths so its window handle is always released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkOficial As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_11 As System.Windows.Forms.GroupBox
	Public WithEvents chkFatComplementar As System.Windows.Forms.CheckBox
	Public WithEvents cmdCarregaLeitura As System.Windows.Forms.Button
	Public WithEvents lsvDtLeit As System.Windows.Forms.ListView
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents opbRegiaoRural As System.Windows.Forms.RadioButton
	Public WithEvents opbRegiaoUrbano As System.Windows.Forms.RadioButton
	Public WithEvents opbRegiaoTodas As System.Windows.Forms.RadioButton
	Public WithEvents fmeAuxRegiao As System.Windows.Forms.GroupBox
	Public WithEvents opbSomenteMGNaoSefaz As System.Windows.Forms.RadioButton
	Public WithEvents opbSomenteMGSefaz As System.Windows.Forms.RadioButton
	Public WithEvents opbSomenteMGTodas As System.Windows.Forms.RadioButton
	Public WithEvents fmeAuxMg As System.Windows.Forms.GroupBox
	Public WithEvents chkSomenteMiicrogeradoras As System.Windows.Forms.CheckBox
	Public WithEvents lsvRotas As System.Windows.Forms.ListView
	Public WithEvents _fmeAux_10 As System.Windows.Forms.GroupBox
	Public WithEvents chkPreviaFat As System.Windows.Forms.CheckBox
	Public WithEvents cmdExporta As System.Windows.Forms.Button
	Public WithEvents cmdImprimir As System.Windows.Forms.Button
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	Friend WithEvents chktodas As System.Windows.Forms.CheckBox
    Friend WithEvents chktodos As System.Windows.Forms.CheckBox
#End Region 

    Dim iblnQuebra As Boolean   'Flag para identificar o maior levante de consumo entre todos(exceto consumo 0)

    ''' <summary>
    ''' These String fields start as Nothing, not an empty string. Concatenation treats Nothing as
    ''' empty, but member calls such as Length throw until a value is assigned.
    ''' </summary>
    Dim istrSocios As String    'Na consulta SQL é Variável que receberá a lista de sócios escolchidos na tela, pelo usuário
    Dim istrCidade As String    'Na consulta SQL é Variável que receberá a lista de cidades escolchidas na tela, pelo usuário
    Dim istrUF As String    'Na consulta SQL é Variável que receberá a lista de UF escolchidas na tela, pelo usuário
    Dim istrGrupoG As String    'Na consulta SQL é Variável que receberá o ncon para leiturista do mês

    Dim istrTabNf As String 'Monta a construção do nome da Tabela temporária
    Friend istrTabTemp As String 'Monta a construção do nome da Tabela com valor totalizado
    Dim istrTabTempItens As String
    ''' <summary>
    ''' Integer is 32-bit here, so the counter tops out at 2,147,483,647.
    ''' </summary>
    Dim ilngControleLinha As Integer

    Dim istrCabec As String
    Dim istrCabec_1 As String
    Dim istrCabec_2 As String

    ''' <summary>
    ''' VB bounds are upper indices, so this holds 5 x 61 strings, indices 0 to 4 by 0 to 60.
    ''' </summary>
    Dim strCol(4, 60) As String
    ''' <summary>
    ''' Boolean fields start False, so each tariff flag stays off until code sets it.
    ''' </summary>
    Dim iblnTar_AL As Boolean
    Dim iblnTar_AV As Boolean
    Dim iblnTar_AA As Boolean
    Dim iblnTar_A4 As Boolean
    Dim iblnTar_AS As Boolean
    Dim iblnTar_AX As Boolean
    Dim iblnTar_B As Boolean
    Dim iblnTotalizado As Boolean
    Dim iblnAnual As Boolean
    Dim istrMesAnoFat As String
    'Variaveis Especificas para uso do Relatho Anual E_FECHAMENTO
    Dim llngNconsFimAno As Integer
    'Fim Variaveis usadas no Relatório Anual E_FECHAMENTO
    Private lstrTotGeral As String
    Private lstrOficial As String
    Dim ds_Relatorio As Data.DataSet
    Dim dt_Relatorio_1 As Data.DataTable
    Friend dt_Relatorio_2 As Data.DataTable

End Class
