' Declares the controls and private working state of a Windows Forms window, as one part of the
' partial class frmEnvioGrafica. The constructor calls InitializeComponent before any other setup.
' Dispose releases the components container only on an explicit dispose, then always hands off to
' the base Form.
Imports System.ComponentModel
Imports dalmera.Domain.Enumeradores
Imports dalmera.Domain

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmEnvioGrafica
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents on these control fields lets handler methods attach to their events through
    ''' Handles clauses.
    ''' </summary>
    Public WithEvents lsvClasses As System.Windows.Forms.ListView
    Public WithEvents fmeFiltroClasses As System.Windows.Forms.GroupBox
    Public WithEvents chkDeclQuitDeb As System.Windows.Forms.CheckBox
    Public WithEvents dtpAnoDecQuiDeb As System.Windows.Forms.DateTimePicker
    Public WithEvents Avisos As System.Windows.Forms.ListBox
    Public WithEvents cmdMensagem As System.Windows.Forms.Button
    Public WithEvents cmdBuscar As System.Windows.Forms.Button
    Public WithEvents cmdGerar As System.Windows.Forms.Button
    Public WithEvents chkNfTrans As System.Windows.Forms.CheckBox
    Public WithEvents lvsVenc As System.Windows.Forms.ListView
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents ProgressBarReaviso As System.Windows.Forms.ProgressBar
    Public WithEvents ProgressBarFatAbe As System.Windows.Forms.ProgressBar
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents cmbAgrupa As System.Windows.Forms.ComboBox
    Public WithEvents grpAgrupamento As System.Windows.Forms.GroupBox
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblInfoFatAbe As System.Windows.Forms.Label
    Public WithEvents lblPercFatAbe As System.Windows.Forms.Label
    Public WithEvents lblInfoReaviso As System.Windows.Forms.Label
    Public WithEvents lblPercReaviso As System.Windows.Forms.Label
    Public WithEvents lblEtapas As System.Windows.Forms.Label
    ''' <summary>
    ''' The VB6 compatibility array types group several controls of one kind under a single indexed
    ''' name.
    ''' </summary>
    Public WithEvents fmeAuxUcOutros As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents dialArq As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdGrafica As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RoundRectGroupBox1 As dalmera.UI.Desktop.RoundRectGroupBox
    Friend WithEvents panelHeader As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbxHeader As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents tlpPrimeiraLinha As TableLayoutPanel
    Friend WithEvents grpMesAno As GroupBox
    Friend WithEvents grpArquivo As GroupBox
    Friend WithEvents grpFiltros As GroupBox
    Friend WithEvents chkEnviarGeracaoDistribuida As CheckBox
    Friend WithEvents chkEviarTarifaBranca As CheckBox
    Friend WithEvents chkEnviarIrrigante As CheckBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents grpRotas As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents tlpBarrasProgresso As TableLayoutPanel
    Friend WithEvents tlpPrincipal As TableLayoutPanel

    Private istrTabela As String
    Private istrCaminho As String
    ''' <summary>
    ''' Visual Basic array bounds are upper indexes, so (6, 11) gives 7 rows by 12 columns, 84
    ''' strings in all.
    ''' </summary>
    Private istrHistorico(6, 11) As String
    ''' <summary>
    ''' (2, 5) gives 3 by 6, so 18 strings.
    ''' </summary>
    Private istrHAbertas(2, 5) As String
    ''' <summary>
    ''' (8, 12) gives 9 by 13, so 117 strings.
    ''' </summary>
    Private istrHis(8, 12) As String
    Private gstrDataBase As String
    ''' <summary>
    ''' Starts True, so the flag already reads as updating before any code clears it.
    ''' </summary>
    Private blnAtualizandoListView As Boolean = True

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False the call comes from the finalizer, so managed objects such as
        ' the container are left alone. The null check covers a form whose container was never
        ' created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form must still release its own handle and controls, whatever path the call
        ' took.
        MyBase.Dispose(disposing)
    End Sub
End Class
