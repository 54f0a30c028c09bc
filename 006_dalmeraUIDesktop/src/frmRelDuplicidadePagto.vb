' Declares the controls and form-level state of a Windows Forms window as the designer-generated
' half of a partial class, and handles their creation and disposal. The constructor builds the
' controls through InitializeComponent before anything else uses them. Dispose releases the
' designer's component container before handing off to the base Form. The data tables, path
' strings and company details are fields here so that other members of the partial class can share
' them across calls.
Imports System.Windows.Forms
Imports dalmera.ENTIDADE.entidadeAtualizaBancoDados
Imports dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
Imports dalmera.BLL.validacoes
Imports dalmera.UTIL.Util
Imports dalmera.util
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports SortHeaderGrid_VB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports System.Runtime.InteropServices
Imports Microsoft.Identity.Client
Imports Microsoft.Graph
Imports Microsoft.Graph.Users.Item.SendMail
Imports GemBox.Spreadsheet

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmRelDuplicidadePagto
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Fields marked WithEvents can be bound to handlers through Handles clauses. ToolTip1 and
    ''' dialArqOpen lack it, so their events can only be attached with AddHandler.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents txtPagtoManualGrupo As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualVecto As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualPagto As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualAnoMes As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualUnid_Id As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualCons_Id As System.Windows.Forms.TextBox
    Public WithEvents cmdExporta As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents cmdLocalizaReferencia As System.Windows.Forms.Button
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdGravaSaldo As System.Windows.Forms.Button
    Public WithEvents txtSaldoAnteriorContabil As System.Windows.Forms.TextBox
    Public WithEvents txtSaldoAnteriorAberto As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdDup As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtMotivoCancelamento As System.Windows.Forms.TextBox
    Friend WithEvents chkCancelar As System.Windows.Forms.CheckBox

    Dim istrCaminho As String
    Dim istrArquivo As String
    ''' <summary>
    ''' Field initializers run when the form is constructed, before InitializeComponent. Both
    ''' entity/repository pairs therefore exist before any control event can fire.
    ''' </summary>
    Dim objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' These tables stay Nothing until code assigns them, so any use must come after they are
    ''' filled or must check for Nothing.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable


    ''' <summary>
    ''' The byte array and the company strings also start as Nothing rather than empty values.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True on an explicit Dispose call, so owned components are released. On the
        ' finalizer path it is False, and only the base cleanup runs.
        If Disposing Then
            ' The container can be Nothing when the form holds no components that need it, so it
            ' is checked first.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
