' A designer-built form whose controls are text boxes, two date pickers, two list views and
' buttons, all Public and WithEvents so handlers can bind through Handles clauses. Beside them the
' class keeps private state: one current ListViewItem, a code string, and groups of dates,
' numbers, strings and a Boolean that last for the form's lifetime and are shared by all its
' methods.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCalcNivelTensao
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Components are released only on an explicit Dispose; when Disposing is False, they are
		' skipped, yet MyBase.Dispose still runs in both cases.
		If Disposing Then
			' The container may still be Nothing, so this guard avoids a NullReferenceException.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' WithEvents lets a method declared with Handles cmdAjuda.Click attach automatically, and
	''' reassigning the field moves those handlers to the new control.
	''' </summary>
	Public WithEvents cmdAjuda As System.Windows.Forms.Button
	Public WithEvents txtCodigoRessarcimento As System.Windows.Forms.TextBox
	Public WithEvents txtDescricaoRessarcimento As System.Windows.Forms.TextBox
	Public WithEvents txtValorRessarcimento As System.Windows.Forms.TextBox
	Public WithEvents cmdReFechar As System.Windows.Forms.Button
	Public WithEvents cmdSalvar As System.Windows.Forms.Button
	Public WithEvents txtReferencia As System.Windows.Forms.TextBox
	Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
	Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
	Public WithEvents _lblAux_23 As System.Windows.Forms.Label
	Public WithEvents _lblAux_22 As System.Windows.Forms.Label
	Public WithEvents _lblAux_20 As System.Windows.Forms.Label
	Public WithEvents _lblAux_19 As System.Windows.Forms.Label
	Public WithEvents lvwNivelTensao As System.Windows.Forms.ListView
	Public WithEvents lvwFaturasEnergia As System.Windows.Forms.ListView
#End Region

	''' <summary>
	''' Holds one ListViewItem reference at a time, shared between the form's methods, and is
	''' Nothing until first assigned.
	''' </summary>
	Private mItem As ListViewItem

	Private vCodigo As String

	''' <summary>
	''' Until assigned, these fields hold defaults: zero for numbers, Nothing for strings, False for
	''' the Boolean and Date.MinValue for dates.
	''' </summary>
	Private ilngUnidId As Integer
	Private ilngConsId As Integer
	Private idteBase As Date
	Private idblNvSequenciaOs As Double
	Private idblNvProtocolo As Double
	Private iintNvProtocoloSub As Short
	Private idteNvSolicitacao As Date
	Private idteNvMovimento As Date
	Private idteNvOcorrencia As Date
	Private istrNvStatus As String
	Private istrNvStatusSub As String

	Private idteLaInicial As Date
	Private idteLaFinal As Date
	Private istrLaProcedente As String

	Private idteCrSolicitacao As Date
	Private idteCrConclusao As Date
	Private idteCrProjeto As Date
	Private idteCrReprovacao As Date
	Private idteCrCancelamento As Date
	Private istrCrStatus As String
	Private istrCrStatusSub As String

	Private idblNumNf As Double
	Private istrMesAno As String
	Private ilngAnoMes As Integer
	Private idblQtdKwhP As Double
	Private idblQtdKwhFP As Double
	Private idteLAtual As Date
	Private idteLAnterior As Date
	''' <summary>
	''' The iint fields are Short, limited to -32768 through 32767, so assigning a larger count
	''' raises an OverflowException.
	''' </summary>
	Private iintDias As Short
	Private idblkWhDiarioP As Double
	Private idblkWhDiarioFP As Double
	Private idblMedidoP As Double
	Private idblMedidoFP As Double
	Private iintReDias As Short
	Private idblValorBase As Double
	Private iintHoras As Short
	Private idblEusd As Double

	Private idblDrp As Double
	Private idblDrpm As Double
	Private iintK1 As Short
	Private idblDrc As Double
	Private idblDrcm As Double
	Private iintK2 As Short
	Private idblParcial As Double
	Private idblCredito As Double
	Private iblnGerado As Boolean

End Class
