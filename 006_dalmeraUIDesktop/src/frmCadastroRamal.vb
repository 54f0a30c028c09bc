' Declares the controls of a Windows Forms dialog (text boxes, two radio buttons, four check
' boxes, two group boxes, a button and a list view) plus three private fields for form state. The
' constructor builds the base form and then calls InitializeComponent, and Dispose releases the
' component container before the base form's own cleanup.
Imports dalmera.BLL
Imports System.Windows.Forms
Imports dalmera.ENTIDADE
Imports dalmera.Util

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCadastroRamal
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets Handles clauses attach handlers to these controls; ToolTip1 is declared
	''' without it, so its events cannot be bound that way.
	''' </summary>
	Public WithEvents txtComprimento As System.Windows.Forms.TextBox
	Public WithEvents txtBitola As System.Windows.Forms.TextBox
	Public WithEvents opbSubterranea As System.Windows.Forms.RadioButton
	Public WithEvents opbArea As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
	Public WithEvents chkFaseA As System.Windows.Forms.CheckBox
	Public WithEvents chkFaseB As System.Windows.Forms.CheckBox
	Public WithEvents chkFaseC As System.Windows.Forms.CheckBox
	Public WithEvents chkFaseN As System.Windows.Forms.CheckBox
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents txtDescricao As System.Windows.Forms.TextBox
	Public WithEvents txtId As System.Windows.Forms.TextBox
	Public WithEvents cmdLocalizarRamalFormacao As System.Windows.Forms.Button
	Public WithEvents txtIdRamalFormacao As System.Windows.Forms.TextBox
	Public WithEvents txtDsRamalFormacao As System.Windows.Forms.TextBox
	Public WithEvents txtDsRamalIsolacao As System.Windows.Forms.TextBox
	Public WithEvents txtIdRamalIsolacao As System.Windows.Forms.TextBox
	Public WithEvents lvwUnidadesConsumidoras As System.Windows.Forms.ListView

	Private mItem As ListViewItem
	Private vResp As Short
	Private vNew As Boolean

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Owned components are released only on explicit disposal, not on the finalizer path.
		If Disposing Then
			' The container can be Nothing, so it is checked before use.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Base cleanup runs in both cases, after the owned components.
		MyBase.Dispose(Disposing)
	End Sub
End Class
