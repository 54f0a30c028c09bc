' Declares a designer-built Windows Forms form: its text boxes, masked text boxes, check box,
' radio buttons, buttons, panels and group boxes, plus private fields that hold state for the
' form's lifetime. The constructor creates every control through InitializeComponent, and Dispose
' releases the component container before the base form cleans up.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The control fields stay Nothing until InitializeComponent runs, so no code may touch
        ' them before this call.
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Components are released only on an explicit Dispose; when called from a finalizer,
        ' Disposing is False and managed objects are left alone.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to the
    ''' field moves those handlers to it.
    ''' </summary>
    Public WithEvents optPorDescricao As System.Windows.Forms.RadioButton
    Public WithEvents optPorCodigo As System.Windows.Forms.RadioButton
    Public WithEvents Frame7 As System.Windows.Forms.GroupBox
    Public WithEvents cmdSair As System.Windows.Forms.Button
    Public WithEvents cmdCancelar As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents txtCodigo As System.Windows.Forms.TextBox
    Public WithEvents txtDescricao As System.Windows.Forms.TextBox
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents txtDataNova As System.Windows.Forms.TextBox
    Public WithEvents chkIcms As System.Windows.Forms.CheckBox
    Public WithEvents labelDescricao As System.Windows.Forms.Label
    Public WithEvents labelCodigo As System.Windows.Forms.Label
    Public WithEvents labelValor As System.Windows.Forms.Label
    Public WithEvents labelDataNova As System.Windows.Forms.Label
    Public WithEvents Frame3 As System.Windows.Forms.Panel
    Public WithEvents Frame2 As System.Windows.Forms.Panel
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents OpDevolucoes As System.Windows.Forms.RadioButton
    Public WithEvents OpDiversos As System.Windows.Forms.RadioButton
    Public WithEvents OpTaxa As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' These controls are Friend, so they are visible only inside this assembly, unlike the Public
    ''' ones above.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents mskCCAssociado As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskCDFaturamento As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskCDArrecadacao As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskCCArrecadacao As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskCCNaoAssociado As System.Windows.Forms.MaskedTextBox

    ''' <summary>
    ''' Until assigned, the String fields are Nothing, vResp is 0 and vNew is False.
    ''' </summary>
    Dim mItem As ListViewItem
    Dim vCodigo As String
    Dim vMascaraConta As String
    Dim vResp As Short
    Dim vNew As Boolean
    Dim vCodOld As String
    ''' <summary>
    ''' These Object fields start as a boxed Boolean False.
    ''' </summary>
    Dim vresultCreditoAssoc As Object = False
    Dim vresultCreditoNAssoc As Object = False
    Dim vresultCreditoArrec As Object = False
    Dim vresultDebitoArrec As Object = False
    Dim vresultDebitoFat As Object = False

End Class
