' Declares the controls and working state of a Windows Forms report window, and builds and
' releases that window. The controls include two month/year date pickers, filter check boxes, a
' class list, report-style option buttons, action buttons, a folder dialog, a progress bar and
' status labels. The private fields hold table-name strings, data-access objects, company header
' details, data tables, Excel interop handles and text-layout strings. The constructor runs
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form.
Imports System.Data.OleDb
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.ENTIDADE.Util.classeUtil
Imports dalmera.BLL.Repositorio

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRelRendaNaoFaturadaNovo
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents lsvClasses As System.Windows.Forms.ListView
    Public WithEvents fmeFiltroClasses As System.Windows.Forms.GroupBox
    Public WithEvents chkAbrePoderesPublicos As System.Windows.Forms.CheckBox
    Public WithEvents chkConsProp As System.Windows.Forms.CheckBox
    Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
    Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents optSintetico As System.Windows.Forms.RadioButton
    Public WithEvents optAnalitico As System.Windows.Forms.RadioButton
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents crpRendaNaoFaturada As System.Windows.Forms.DateTimePicker
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' GroupBoxArray and LabelArray come from the VB6 compatibility library and let controls be
    ''' reached by index rather than by separate field names.
    ''' </summary>
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents chktodos As System.Windows.Forms.CheckBox
    Public WithEvents chkPlanilha As System.Windows.Forms.CheckBox
    Public WithEvents fbdTsee As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents dtpMesAnoReverso As System.Windows.Forms.DateTimePicker
    Public WithEvents Label2 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each of these three table-name strings has a _REVERSO twin declared below, and both sets
    ''' start as Nothing until assigned.
    ''' </summary>
    Private istrTabela As String
    Private istrTabela_Plan As String
    Private istrTabelaAUX As String

    Private istrTabela_REVERSO As String
    Private istrTabela_Plan_REVERSO As String
    Private istrTabelaAUX_REVERSO As String

    ''' <summary>
    ''' Field initializers run before the constructor body, so these entity and repository objects
    ''' already exist when InitializeComponent runs.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados()
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados()
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private LImagem() As Byte
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String

    Private dt As DataTable
    Private dt1 As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    Private dt4 As DataTable

    Private TipoRel As Integer
    Private Associado As Integer

    Dim istrNmArq As String


    ''' <summary>
    ''' The Excel application, workbook and worksheet references are only declared and stay Nothing
    ''' until something assigns them.
    ''' </summary>
    Private ExcelAPP As Microsoft.Office.Interop.Excel.Application
    Private ExcelPasta As Microsoft.Office.Interop.Excel.Workbook
    Private ExcelPlanilha As Microsoft.Office.Interop.Excel.Worksheet

    Private iblnCabecDia As Boolean
    Private istrCabec As String
    Private istrTamCol As String
    Private istrBranco As String
    Private istrNmCabec As String
    Private istrTemp As String


    Public sRelatorio As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call, so managed components are released
        ' then and never during finalization. The Nothing check covers a form whose container was
        ' never created.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form cleanup runs in both cases, whatever the value of Disposing.
        MyBase.Dispose(Disposing)
    End Sub

End Class
