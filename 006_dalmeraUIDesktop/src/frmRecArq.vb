' Declares the controls of a Windows Forms dialog and the per-instance fields that the other
' members of this partial class share. The controls are text boxes, labels and grids inside group
' boxes, plus file and folder dialogs and check boxes. The fields are counters, amounts, dates and
' strings grouped by category. Controls declared WithEvents can be bound to handlers through
' Handles clauses anywhere in the class. No field is Shared, and each starts at its type's default
' value (zero, False, Nothing or Date.MinValue) until a member assigns it. Option Strict Off
' permits late binding and implicit narrowing conversions throughout.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.Domain
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports AxMSFlexGridLib
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRecArq
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Declared without WithEvents, so no Handles clause can name its events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtDpTax As System.Windows.Forms.TextBox
	Public WithEvents txtDpVlr As System.Windows.Forms.TextBox
	Public WithEvents txtDpReg As System.Windows.Forms.TextBox
	Private WithEvents _lblAux_7 As System.Windows.Forms.Label
	Private WithEvents _lblAux_6 As System.Windows.Forms.Label
	Private WithEvents _lblAux_5 As System.Windows.Forms.Label
	Public WithEvents fmeDuplicidade As System.Windows.Forms.GroupBox
	Public WithEvents cmdBuscaDtPg As System.Windows.Forms.Button
	Public WithEvents cmbSeqArq As System.Windows.Forms.ComboBox
	Public WithEvents dtpArquivo As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpPagto As System.Windows.Forms.DateTimePicker
	Public WithEvents cmdBuscaDtArq As System.Windows.Forms.Button
	Private WithEvents _lblAux_29 As System.Windows.Forms.Label
	Private WithEvents _lblAux_28 As System.Windows.Forms.Label
	Private WithEvents _lblAux_27 As System.Windows.Forms.Label
	Private WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
	Public WithEvents cmdImpGeral As System.Windows.Forms.Button
	Public WithEvents txtPrDif As System.Windows.Forms.TextBox
	Public WithEvents txtPrTax As System.Windows.Forms.TextBox
	Public WithEvents txtPrVlr As System.Windows.Forms.TextBox
	Public WithEvents txtPrReg As System.Windows.Forms.TextBox
	Private WithEvents _lblAux_31 As System.Windows.Forms.Label
	Private WithEvents _lblAux_24 As System.Windows.Forms.Label
	Private WithEvents _lblAux_1 As System.Windows.Forms.Label
	Private WithEvents _lblAux_0 As System.Windows.Forms.Label
	Public WithEvents fmePrevisto As System.Windows.Forms.GroupBox
	Public WithEvents lblAviso As System.Windows.Forms.Label
	Private WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents fmeAguarde As System.Windows.Forms.Panel
	Public WithEvents cmdFechar As System.Windows.Forms.Button
	Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
	Public WithEvents txtEsDif As System.Windows.Forms.TextBox
	Public WithEvents txtEsNecon As System.Windows.Forms.TextBox
	Public WithEvents txtEsReceb As System.Windows.Forms.TextBox
	Public WithEvents txtEsDevol As System.Windows.Forms.TextBox
	Private WithEvents _lblAux_30 As System.Windows.Forms.Label
	Private WithEvents _lblAux_11 As System.Windows.Forms.Label
	Private WithEvents _lblAux_12 As System.Windows.Forms.Label
	Private WithEvents _lblAux_13 As System.Windows.Forms.Label
	Public WithEvents fmeEstado As System.Windows.Forms.GroupBox
	Public WithEvents txtEfTax As System.Windows.Forms.TextBox
	Public WithEvents txtEfVlr As System.Windows.Forms.TextBox
	Public WithEvents txtEfReg As System.Windows.Forms.TextBox
	Private WithEvents _lblAux_10 As System.Windows.Forms.Label
	Private WithEvents _lblAux_9 As System.Windows.Forms.Label
	Private WithEvents _lblAux_8 As System.Windows.Forms.Label
	Public WithEvents fmeEfetivo As System.Windows.Forms.GroupBox
	Public WithEvents cmbBanco As System.Windows.Forms.ComboBox
	Public WithEvents txtMesAno As System.Windows.Forms.TextBox
	Public WithEvents cmdExec As System.Windows.Forms.Button
	Public WithEvents cmdAnalis As System.Windows.Forms.Button
	Public WithEvents cmdProcura As System.Windows.Forms.Button
	Public WithEvents txtArq As System.Windows.Forms.TextBox
	''' <summary>
	''' Also declared without WithEvents, unlike the folder dialog further down, so its FileOk event
	''' cannot be bound through Handles.
	''' </summary>
	Public dialArqOpen As System.Windows.Forms.OpenFileDialog
	''' <summary>
	''' AxMSFlexGrid wraps the MSFlexGrid ActiveX control, so that COM control must be registered on
	''' the machine or the form fails to load.
	''' </summary>
	Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
	Private WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents txtReReg As System.Windows.Forms.TextBox
	Public WithEvents txtReVlr As System.Windows.Forms.TextBox
	Public WithEvents txtReTax As System.Windows.Forms.TextBox
	Private WithEvents _lblAux_4 As System.Windows.Forms.Label
	Private WithEvents _lblAux_3 As System.Windows.Forms.Label
	Private WithEvents _lblAux_2 As System.Windows.Forms.Label
	Public WithEvents fmeRecebido As System.Windows.Forms.GroupBox
	Public WithEvents txtResTax As System.Windows.Forms.TextBox
	Public WithEvents txtResVlr As System.Windows.Forms.TextBox
	Public WithEvents txtResReg As System.Windows.Forms.TextBox
	Private WithEvents _lblAux_20 As System.Windows.Forms.Label
	Private WithEvents _lblAux_19 As System.Windows.Forms.Label
	Private WithEvents _lblAux_18 As System.Windows.Forms.Label
	Public WithEvents fmeReserva As System.Windows.Forms.GroupBox
	Public WithEvents txtNdTax As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declared WithEvents, so handlers for its events can be attached with Handles.
    ''' </summary>
    Public WithEvents fbdArrecadadores As FolderBrowserDialog
    Public WithEvents chkRemessaAntiga As CheckBox
    Public WithEvents chkDevolucao As CheckBox
    Public WithEvents chkAjustaDuplicidade As CheckBox
    ''' <summary>
    ''' A second ActiveX flex grid with the same registration requirement as mfgDados.
    ''' </summary>
    Public WithEvents msgdup As AxMSFlexGridLib.AxMSFlexGrid
    ''' <summary>
    ''' The unqualified TextBox and CheckBox types above resolve through the System.Windows.Forms
    ''' import.
    ''' </summary>
    Public WithEvents txtseq As TextBox

	' NOVA IMPORTAÇÃO DE RETORNO DE LIQUIDAÇÃO PLG ***********************************
	Public strTipoServ As String

	' Layout do arquivo de retorno
	Private istrTamCab As String
	Private istrTitulo1 As String
	Private istrTitulo2 As String
	' NOVA IMPORTAÇÃO DE RETORNO DE LIQUIDAÇÃO PLG ***********************************

	' Informacoes do banco selecionado
	Private iintBanID As Short
	Private istrBanNr As String
	Private istrBanNm As String

	' Nome e diretorio completo do arquivo baixado
	Private istrArqNome As String
	Private istrArqDire As String


	' Mes e ano do movimento baixado
	Private istrDtGer As String
	' Sequencia da geracao de eventos
	Private istrArqSeq As String

	''' <summary>
	''' At class level Dim declares a Private field, so these Dim lines have the same access as the
	''' Private ones.
	''' </summary>
	Dim strDataPagamento As String

	''' <summary>
	''' Both flags start as False for every new instance of the form.
	''' </summary>
	Dim iblnTransicao As Boolean
	Dim iblnCancelada As Boolean
	Dim lstrNomArq As String ' guarda nome do arquivo de erro da analise
	' Totais e quantidadades do previsto
	Private llngPreReg As Integer
	''' <summary>
	''' The previsto group is one Integer count and three Double amounts, all starting at zero.
	''' </summary>
	Private ldblPreVlr As Double
	Private ldblPreTax As Double
	Private ldblPreDif As Double

	' Totais e quantidades do cabecalho Recebido
	Dim llngRecReg As Integer
	Dim ldblRecVlr As Double
	Dim ldblRecTax As Double
	''' <summary>
	''' This group is declared Private where the Rec group uses Dim, but access is the same.
	''' </summary>
	Private llngResReg As Integer
	Private ldblResVlr As Double
	Private ldblResTax As Double

	' Totais e quantidades do debitado
	Private llngDebReg As Integer
	''' <summary>
	''' Each of the following groups pairs one Integer count with two Double amounts, all starting
	''' at zero.
	''' </summary>
	Private ldblDebVlr As Double
	Private ldblDebTax As Double

	' Totais e quantidades do nao debitado
	Private llngNDbReg As Integer
	Private ldblNDbVlr As Double
	Private ldblNDbTax As Double

	' Totais e quantidades da duplicidade
	Private llngDupReg As Integer
	Private ldblDupVlr As Double
	Private ldblDupTax As Double

	' Totais e quantidades do efetivo
	Private llngEfeReg As Integer
	Private ldblEfeVlr As Double
	Private ldblEfeTax As Double

	' Totais e quantidades do estado
	Private llngEstNEc As Integer
	''' <summary>
	''' These four counters are Integer, so each holds at most 2,147,483,647 before an addition
	''' overflows.
	''' </summary>
	Private llngEstRec As Integer
	Private llngEstDev As Integer
	Private llngEstDif As Integer

	' Conteudo das colunas do grid principal
	Dim lstrZona As String
	Dim lstrLivro As String
	Private lstrConta As String
	''' <summary>
	''' As a Double, a whole number here is exact only up to 2^53 (9,007,199,254,740,992); larger
	''' values lose digits.
	''' </summary>
	Dim ldblNumNf As Double
	Dim lstrMesAno As String

	' 09/01/2018 - Fatura 2017
	Dim ldtePagto As Date

	''' <summary>
	''' Date fields start at Date.MinValue (1 January of year 1). In VB, comparing a Date with
	''' Nothing tests for that same value.
	''' </summary>
	Private ldteCredi As Date
	Private ldteVecto As Date
	Dim ldteDebit As Date
	' Totais calculados a partir dos grids
	Dim ldblVlrDeb As Double
	''' <summary>
	''' These grid-derived totals are Doubles that start at 0 until a member computes them.
	''' </summary>
	Dim ldblVlrRec As Double
	Dim ldblVlrTax As Double

	' Agencia e conta do banco principal
	Dim lstrNrBco As String
	''' <summary>
	''' Held as strings, so leading zeros in these numbers are kept.
	''' </summary>
	Dim lstrNrAge As String
	' Textos a serem inseridos nos periodos
	Dim lstrTxtDeb As String
	Dim lstrTxtMov As String
	Dim lstrTxtArr As String
	Private lstrTxtAvi As String
	' Grupo do mes inicial/final da cobranca

	Dim lstrGrupo As String
	' Diferenca de valores no percentual arrecadado
	Dim ldblVlrDif As Double

	' Ids da unidade e consumidor
	Private llngUnidId As Integer
	Private llngConsId As Integer
	''' <summary>
	''' These strings start as Nothing, so calling a String method on one before it is assigned
	''' throws NullReferenceException.
	''' </summary>
	Private istrTabNf As String
	Private istrMesIni As String

    Private sNomeRelatorio As String
    Private sNomeArquivo As String
    Private sDataArquivo As String
    Private sNomeBanco As String
    ''' <summary>
    ''' This byte array starts as Nothing, so reading its Length before assignment throws
    ''' NullReferenceException.
    ''' </summary>
    Private Limagem As Byte()
    ''' <summary>
    ''' In VB.NET a single As clause applies to every name in the list, so all four are DataTable,
    ''' and each starts as Nothing.
    ''' </summary>
    Dim dt, dt2, dt3, dt4 As DataTable
    Private sDecursoPrazo As String
    ''' <summary>
    ''' This field is an Integer that starts at 0, while sDecursoPrazo above is a String that starts
    ''' as Nothing.
    ''' </summary>
    Private sDecursoPrazoDias As Integer
End Class
