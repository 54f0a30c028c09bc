' Declares the controls and private state of a Windows Forms dialog, plus its constructor and
' disposal logic. The constructor builds the controls through InitializeComponent. Two entity and
' repository pairs are created with each form instance, while the string, integer, boolean, byte
' array and DataTable fields start empty. Dispose releases the designer component container before
' handing off to the base form.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSolServ

    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods in this class bind to these controls' events with Handles clauses;
    ''' ToolTip1 is declared without it, so its events cannot be bound that way.
    ''' </summary>
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents cmdFiltrar As System.Windows.Forms.Button
    Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents lblCidade As System.Windows.Forms.Label
    Public WithEvents lblEndereco As System.Windows.Forms.Label
    Public WithEvents lblBairro As System.Windows.Forms.Label
    Public WithEvents lblMorador As System.Windows.Forms.Label
    Public WithEvents LblZonaLivroConta As System.Windows.Forms.Label
    Public WithEvents label50 As System.Windows.Forms.Label
    Public WithEvents label52 As System.Windows.Forms.Label
    Public WithEvents label51 As System.Windows.Forms.Label

    '*****************************************************************************
    Dim istrSitUc As String
    Dim istrGrupo As String
    Dim ilngUnidId As Integer
    Dim istrNumCodigo As String
    '*****************************************************************************
    Dim ifrmQuemChama As Form ' Salva o nome do form que chamo esta janela
    '*****************************************************************************
    Dim iblnCargaSimNao As Boolean
    Dim iblnCroquiSimNao As Boolean
    '*****************************************************************************
    Dim istrProtocolo As String
    Dim ilngSequencia As Integer

    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    Dim LImagem As Byte()

    Dim lstrProto As String

    Dim ifrmCargaInstalada As frmCargaInstalada


    ''' <summary>
    ''' These six tables start as Nothing, so each must be assigned before any code reads its rows.
    ''' </summary>
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable
    Dim dt5 As DataTable
    Dim dt6 As DataTable

    ''' <summary>
    ''' Field initializers run before the constructor body, so both entity and repository pairs
    ''' exist before InitializeComponent creates any control, and each form instance gets its own
    ''' pair.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is False on the finalizer path, where the component container is left alone,
        ' but MyBase.Dispose still runs in both cases.
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

End Class
