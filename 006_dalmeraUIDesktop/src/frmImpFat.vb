' Declares part of a Windows Forms form: its control and state fields, a constructor that builds
' the designer layout, and a Dispose override that releases the component container before the
' base form cleans up.
Option Explicit On

Imports dalmera.SuiteClient
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports dalmera.Util.queries
Imports System.Data.OleDb
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Imports dalmera.Facade
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmImpFat
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on explicit disposal; when Disposing is False, the
        ' container is left alone and only the base class runs.
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs in both cases, so the form itself is freed after its components.
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents OptGrupoBan As System.Windows.Forms.CheckBox
    Public WithEvents cmbBancos As System.Windows.Forms.ComboBox
    Public WithEvents FrameBan As System.Windows.Forms.GroupBox
    Friend WithEvents chkTodos As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Public, so code outside the form can set it.
    ''' </summary>
    Public impServ As String
    Dim Medidas_Clientes, Medidas_Total, Cabecalho_Lin1 As String
    Dim ilngConta As Integer

    Dim strTitulo, strSubtitulo, strSubTitulo2, strTamCab As String
    Dim booLandCab As Boolean
    Dim LCItens As System.Windows.Forms.ListViewItem
    Dim dt, dt1, dt2, dt3, dt4, dtGlobal As DataTable
    Dim LImagem As Byte()

    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    ''' <summary>
    ''' Each of these entity and repository fields gets its own new instance when the form is
    ''' constructed.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancosDados As New repositorioAtualizaBancoDados

    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancosDados As New repositorioAtualizaBancoDados

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The base Form constructor runs before InitializeComponent creates and places the
        ' controls.
        MyBase.New()
        InitializeComponent()
    End Sub
End Class
