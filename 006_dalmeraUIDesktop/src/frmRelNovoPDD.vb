' Declares the controls and fields of a Windows report form: consumer-class checkboxes declared
' beside limit text boxes, a base date picker, a tolerance text box, and print and close buttons.
' The form also holds report strings, data tables, company details and two separate
' entity/repository pairs. The constructor builds the controls through InitializeComponent, and
' Dispose releases the components container.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.Util


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmRelNovoPDD
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers attach to these controls through Handles clauses.
    ''' </summary>
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents txtResTol As System.Windows.Forms.TextBox
    Public WithEvents dtpBase As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents txtLimiteResidencial As System.Windows.Forms.TextBox
    Public WithEvents chkConsumoProprio As System.Windows.Forms.CheckBox
    Public WithEvents txtLimiteConsumoProprio As System.Windows.Forms.TextBox
    Public WithEvents chkResidencial As System.Windows.Forms.CheckBox
    Public WithEvents txtLimiteComercial As System.Windows.Forms.TextBox
    Public WithEvents txtLimiteIndustrial As System.Windows.Forms.TextBox
    Public WithEvents txtLimiteRural As System.Windows.Forms.TextBox
    Public WithEvents txtLimiteResidencialBxRenda As System.Windows.Forms.TextBox
    Public WithEvents chkIndustrial As System.Windows.Forms.CheckBox
    Public WithEvents chkRural As System.Windows.Forms.CheckBox
    Public WithEvents chkResidencialBxRenda As System.Windows.Forms.CheckBox
    Public WithEvents chkComercial As System.Windows.Forms.CheckBox
    Public WithEvents txtLimitePoderPublico As System.Windows.Forms.TextBox
    Public WithEvents chkPoderPublico As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' In this mixed declaration istrNomClass and istrCondicao are Object, while the other names
    ''' are String.
    ''' </summary>
    Dim istrBranco, istrCabec As String, istrNomClass, istrCondicao As Object, istrNmCabec, istrTamCol, istrTabela, istrTemp As String
    Dim dt, dt1, dt2 As DataTable


    ''' <summary>
    ''' Field initializers run before the constructor body, so both repository pairs exist before
    ''' InitializeComponent is called.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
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
    Dim bValida As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on explicit disposal, because finalization passes
        ' False.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on every path, so the form's own resources are always released.
        MyBase.Dispose(Disposing)
    End Sub

End Class
