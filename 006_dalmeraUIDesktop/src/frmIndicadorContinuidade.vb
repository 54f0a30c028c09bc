' Declares the window's controls: group boxes, check boxes, text boxes for two month/year values
' and file paths, buttons to process, print, export and close, a progress bar and status labels.
' It also declares private fields for file names, a flag string and two Short month values. The
' constructor builds the base form before InitializeComponent runs, and Dispose releases the
' component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only an explicit Dispose call passes True; a finalizer call skips the managed
        ' components, which may already be collected.
        If Disposing Then
            ' The container can be Nothing when no component was ever added to it, so it is
            ' checked before Dispose.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form releases its own handle and child controls last, after the components it
        ' may still reference.
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can attach to this tooltip's events.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents chkGrupoB As System.Windows.Forms.CheckBox
    Public WithEvents chkGrupoA As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Public WithEvents txtArqCsv As System.Windows.Forms.TextBox
    Public WithEvents cmdArqCsv As System.Windows.Forms.Button
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdExporta As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdProcessar As System.Windows.Forms.Button
    Public WithEvents chkDicri As System.Windows.Forms.CheckBox
    Public WithEvents txtMesAnoFat As System.Windows.Forms.TextBox
    Public WithEvents txtMesAnoInd As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public dialArqOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents txtArq As System.Windows.Forms.TextBox
    Public WithEvents txtDmic As System.Windows.Forms.TextBox
    Public WithEvents txtDec As System.Windows.Forms.TextBox
    Public WithEvents txtFec As System.Windows.Forms.TextBox
    Public WithEvents txtDic As System.Windows.Forms.TextBox
    Public WithEvents txtFic As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_15 As System.Windows.Forms.Label
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_16 As System.Windows.Forms.Label
    Public WithEvents _lblAux_17 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    ''' <summary>
    ''' This VB6-compatibility array groups several GroupBoxes under one name, addressed by index.
    ''' </summary>
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
#End Region

    ''' <summary>
    ''' In VB.NET one Dim with a single As clause types both names as String, and both stay Nothing
    ''' until assigned.
    ''' </summary>
    Dim vstrNmArq, vstrNmArqPrint As String
    Dim vstrFlgRessarcimento As String

    ''' <summary>
    ''' Short fields start at 0 until code sets them.
    ''' </summary>
    Dim vintMesIniPerSeco As Short
    Dim vintMesFimPerSeco As Short

End Class
