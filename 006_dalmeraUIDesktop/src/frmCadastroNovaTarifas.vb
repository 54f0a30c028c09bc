' Declares the Windows Forms form for registering tariffs: buttons, a date combo box, a progress
' bar, a label and ActiveX FlexGrid pairs for group A and for three group B sub-tabs, each paired
' with a codes grid. It also holds private working state and two entity/repository pairs for
' database updates. The constructor builds the controls, and Dispose releases the component
' container before the base form.
Imports System.ComponentModel
Imports dalmera.BLL
Imports dalmera.Domain.Extensions
Imports dalmera.ENTIDADE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers in other parts of this partial class attach to these controls
    ''' with Handles clauses.
    ''' </summary>
    Public WithEvents cmdComposicao As System.Windows.Forms.Button
    Public WithEvents cmdExcluir As System.Windows.Forms.Button
    Public WithEvents cmbData As System.Windows.Forms.ComboBox
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdLocalizar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents mfgGrupoA As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents txtValorGrupoA As System.Windows.Forms.TextBox
    Public WithEvents _sstTarifas_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents mfgGrupoBCN As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents txtValorGrupoBCn As System.Windows.Forms.TextBox
    Public WithEvents _sstSubTarifas_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtValorGrupoBBx As System.Windows.Forms.TextBox
    Public WithEvents mfgGrupoBBX As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _sstSubTarifas_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents txtValorGrupoBBr As System.Windows.Forms.TextBox
    Public WithEvents mfgGrupoBBR As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _sstSubTarifas_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents sstSubTarifas As System.Windows.Forms.TabControl
    Public WithEvents _sstTarifas_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents sstTarifas As System.Windows.Forms.TabControl
    Public WithEvents mfgGrupoBBXCodigos As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents mfgGrupoBBRCodigos As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents mfgGrupoACodigos As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents mfgGrupoBCNCodigos As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblInfo As System.Windows.Forms.Label

    Private vPrepararFlexGrid As Boolean
    ''' <summary>
    ''' Int16 caps the error count at 32,767, and VB's default checked arithmetic throws
    ''' OverflowException beyond that.
    ''' </summary>
    Private vQtdErros As Int16
    Private dt As DataTable

#Region "Objetos - Atualiza Banco de Dados"

    ''' <summary>
    ''' Each pair below is created once when the form is constructed, so the two entity/repository
    ''' pairs are separate instances.
    ''' </summary>
    Private objAtbd As New entidadeAtualizaBancoDados
    Private repAtbd As New BLL.Repositorio.repositorioAtualizaBancoDados

    Private objExecAtbd As New entidadeAtualizaBancoDados
    Private repExecAtbd As New BLL.Repositorio.repositorioAtualizaBancoDados

#End Region

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the repositories already exist when
    ''' the controls are built.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not during finalization.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on every path, whichever branch was taken above.
        MyBase.Dispose(Disposing)
    End Sub

End Class
