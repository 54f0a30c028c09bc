Imports dalmera.BLL
Imports dalmera.BLL.Classes
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FrmRecebimentos
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents chkSomenteMiicrogeradoras As System.Windows.Forms.CheckBox
    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents chkReserva As System.Windows.Forms.CheckBox
    Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
    Public WithEvents cmbOpcao As System.Windows.Forms.ComboBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents opbSomenteMGSefaz As System.Windows.Forms.RadioButton
    Friend WithEvents opbSomenteMGNaoSefaz As System.Windows.Forms.RadioButton
    Friend WithEvents opbgrupoB As System.Windows.Forms.RadioButton
    Friend WithEvents opbgrupoA As System.Windows.Forms.RadioButton
    Friend WithEvents opbGrupoAB As System.Windows.Forms.RadioButton
    Friend WithEvents cmdAjuste As System.Windows.Forms.Button
    Friend WithEvents chkPlanilha As System.Windows.Forms.CheckBox
    Friend WithEvents fbdTsee As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkcontabilidade As System.Windows.Forms.CheckBox

    Private objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Private dt As System.Data.DataTable
    Private dt_1 As System.Data.DataTable
    Private dt_2 As System.Data.DataTable
    Private dt_3 As System.Data.DataTable
    Private dtinterno As System.Data.DataTable
    Private istrNmArq As String
    Private ExcelAPP As Microsoft.Office.Interop.Excel.Application
    Private ExcelPasta As Microsoft.Office.Interop.Excel.Workbook
    Private ExcelPlanilha As Microsoft.Office.Interop.Excel.Worksheet
    Public sRelatorio As String
    Private bRelCodigos As Boolean
    Private istrTabela As String
    Private iblnCabecDia As Boolean
    Private istrCabec As String
    Private istrTamCol As String
    Private istrBranco As String
    Private istrNmCabec As String
    Private istrTemp As String
    Private istrNomClass As Object
    Private istrNomClass_Contabilidade_itens As Object
    Private istrCondicao As Object
    Private istrCondicao_Contabilidade As Object
    Private istrCondicao_Contabilidade_itens As Object
    Private lstrOficial As String
    Private ds_Relatorio As System.Data.DataSet
    Private ds_Relatorio_Codigos As System.Data.DataSet
    Private dt_Relatorio_1 As System.Data.DataTable
    Private dt_Relatorio_2 As System.Data.DataTable
    Private dt_Relatorio_3 As System.Data.DataTable
    Private dt_Relatorio_4 As System.Data.DataTable
    Private dt_Relatorio_5 As System.Data.DataTable
    Private sAnoMesFat As String
End Class
