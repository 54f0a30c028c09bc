' Declares a Windows form holding text boxes, check boxes and masked text boxes, plus a few
' form-level state fields. The constructor builds the base form first and then runs
' InitializeComponent to create the controls, so those control fields hold Nothing until that call
' returns. Dispose releases the designer's component container before the base form disposes
' itself.
Option Strict Off
Option Explicit On
Imports System.Data.sqlclient

Imports dalmera.BLL
Imports dalmera.ENT
Imports dalmera.UTIL
Imports dalmera.Facade

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCadastroBancos
    Inherits System.Windows.Forms.Form
    '---------------------------------------------------------------------------------------
    ' Module    : frmCadbancos
    ' DateTime  : 04/04/2017 16:06
    ' Purpose   : cadastro de bancos
    '---------------------------------------------------------------------------------------
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		' The base Form must be constructed before InitializeComponent adds controls to it and
		' sets their properties.
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call, so the container is left alone when
		' this runs from finalization.
		If Disposing Then
			' The container can be Nothing when no components were registered with it, so it is
			' checked first.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' This runs on both paths, so the base form always gets to release its own resources.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 is declared without WithEvents, so no Handles clause can attach to its events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents fmePesquisa As System.Windows.Forms.GroupBox
	Public WithEvents txtDddTel As System.Windows.Forms.TextBox
	Public WithEvents chkDebito As System.Windows.Forms.CheckBox
	Public WithEvents txtNmArqExtensao As System.Windows.Forms.TextBox
	Public WithEvents txtNmArquivo As System.Windows.Forms.TextBox
	Public WithEvents txtSequencial As System.Windows.Forms.TextBox
	Public WithEvents txtBanId As System.Windows.Forms.TextBox
	Public WithEvents txtAgencia As System.Windows.Forms.TextBox
	Public WithEvents txtNmBco As System.Windows.Forms.TextBox
	Public WithEvents txtEndereco As System.Windows.Forms.TextBox
	Public WithEvents txtBairro As System.Windows.Forms.TextBox
	Public WithEvents txtCidade As System.Windows.Forms.TextBox
	Public WithEvents txtUf As System.Windows.Forms.TextBox
	Public WithEvents txtTelefone As System.Windows.Forms.TextBox
	Public WithEvents txtNrBco As System.Windows.Forms.TextBox
	Public WithEvents txtConvenio As System.Windows.Forms.TextBox
	Public WithEvents _txtB04_13 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkContabiliza As System.Windows.Forms.CheckBox
    Friend WithEvents chkComercio As System.Windows.Forms.CheckBox
    Friend WithEvents chkAtivo As System.Windows.Forms.CheckBox
    Friend WithEvents mskContaCredito As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskContaDebito As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskcep As System.Windows.Forms.MaskedTextBox
#End Region

    ''' <summary>
    ''' Dim at class level makes these fields Private, and they start at their defaults: Nothing,
    ''' False or 0.
    ''' </summary>
    Dim mItem As ListViewItem
    Dim vCodigo As String
    Dim vMascaraContaDebito As String

    Dim vMascaraCep As String

    Dim vresultDebito As Boolean
    Dim vresultCredito As Boolean

    Dim vResp As Short
    Dim vNew As Boolean

End Class
