' Declares the control fields and working state of a Windows Forms form. The DesignerGenerated
' attribute marks the class for the Form Designer, and Partial lets it merge with other
' declarations of the same class at compile time. Controls are Friend WithEvents, so code anywhere
' in the assembly can reach them, and Handles clauses can attach to their events. Public fields
' carry values that any holder of the form can read or overwrite. Private fields keep company
' text, an image byte array and a user string inside the class.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Date pickers are grouped by name prefix. Each one holds a DateTime Value, so a reader
    ''' receives a Date rather than text to parse.
    ''' </summary>
    Friend WithEvents dtp_Faturamento_Normal_Individual_Leitura_Atual As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_ReFaturamento_Fatura_Final_Data_Proxima_Leitura As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_ReFaturamento_Fatura_Final_Data_Vencimento As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_ReFaturamento_Fatura_Final_Data_Faturamento As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_ReFaturamento_Fatura_Final_Data_Apresenta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_Faturamento_Normal_Data_Proxima_Leitura As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_Faturamento_Normal_Data_Vencimento As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_Faturamento_Normal_Data_Apresenta As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_Faturamento_Normal_Data_Leitura_Anterior As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn_Faturamento_Normal_Fechar As System.Windows.Forms.Button
    ''' <summary>
    ''' Assigning Nothing to a WithEvents field detaches any Handles-bound handlers. Assigning a new
    ''' control attaches them to that control instead.
    ''' </summary>
    Friend WithEvents tb_Faturamento_Normal_Faturar As System.Windows.Forms.TabControl
    Friend WithEvents tb_Faturamento_Normal_Faturar_tp_Por_Rota As System.Windows.Forms.TabPage
    Friend WithEvents tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota As System.Windows.Forms.TabPage
    Friend WithEvents tb_Faturamento_Normal_Faturar_tp_Individual As System.Windows.Forms.TabPage
    Friend WithEvents txt_Refaturamento_Estado_Nota_Fiscal As TextBox
    ''' <summary>
    ''' Unqualified types such as TabControl and TextBox resolve through project-level imports,
    ''' because this file imports only the dalmera namespaces.
    ''' </summary>
    Friend WithEvents tb_Faturamento As TabControl
    ''' <summary>
    ''' These TabPage fields only hold references. Which TabControl owns each page is set wherever
    ''' the controls are built and added, not by these declarations.
    ''' </summary>
    Friend WithEvents tb_Faturamento_tp_Normal As TabPage
    Friend WithEvents tb_Faturamento_tp_Refaturamento_Fatura_Final As TabPage
    Friend WithEvents tb_Refaturamento_Fatura_Final As TabControl
    Friend WithEvents tb_Refaturamento_Fatura_Final_Fatura_Final As TabPage
    Friend WithEvents tb_Refaturamento_Fatura_Final_Refaturamento As TabPage
    ''' <summary>
    ''' Named group and check box controls are declared separately from the numbered Label and
    ''' GroupBox fields further down. Every field listed here is Nothing until an instance is
    ''' created and assigned to it.
    ''' </summary>
    Friend WithEvents gbx_Faturamento_Normal_Calcular_Somente As GroupBox
    Friend WithEvents chk_Faturamento_Normal_Somente_Auto_Consumo_Remoto As CheckBox
    Friend WithEvents chk_Faturamento_Normal_Em_Faturamento As CheckBox
    Friend WithEvents chk_Faturamento_Normal_Somente_Micro_Geracao As CheckBox
    Friend WithEvents cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio As ComboBox
    Friend WithEvents cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino As ComboBox
    ''' <summary>
    ''' A ListView keeps its rows as ListViewItem objects in its Items collection. Code that reads a
    ''' selection works on those items rather than on a bound data source.
    ''' </summary>
    Friend WithEvents lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados As ListView
    Friend WithEvents txt_Refaturamento_fase As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtReversoRes As TextBox
    Friend WithEvents lblReversoRes As Label
    Friend WithEvents lblReverso As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chk_Faturamento_Normal_Acima As CheckBox
    Friend WithEvents txtReversoEnv As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtReversoRec As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents chk_Refaturamento_Pagas As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents btn_Imprimir_Fatura_Final As Button
    Friend WithEvents txt_Fatura_Final_Unid_ID As TextBox
    Friend WithEvents txt_Fatura_Final_ConsID As TextBox
    Friend WithEvents txt_Fatura_Final_TA As TextBox
    Friend WithEvents txt_Fatura_Final_CFOP As TextBox
    Friend WithEvents txt_Fatura_Final_NumMED As TextBox
    Friend WithEvents txt_Fatura_Final_TENSAO As TextBox
    Friend WithEvents chkGDDistribuida As CheckBox
    Friend WithEvents gbx_Fatura_Final_Nota_Fiscal As GroupBox
    Friend WithEvents txt_Fatura_Final_Data_Leitura_Atual As TextBox
    Friend WithEvents txt_Fatura_Final_Data_Leitura_Anterior As TextBox
    Friend WithEvents txt_Fatura_Final_Data_Vencimento As TextBox
    Friend WithEvents lbl_Fatura_Final_Data_Leitura_Atual As Label
    Friend WithEvents lbl_Fatura_Final_Data_Leitua_Anterior As Label
    Friend WithEvents lbl_Fatura_Final_Data_Vencimento As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lbl_Fatura_Final_Leitura_Anterior As Label
    Friend WithEvents lbl_Fatura_Final_Leitura_Atual As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label

    ''' <summary>
    ''' These Public fields are not initialised here. Strings start as Nothing, numeric fields as 0,
    ''' and Date fields as 1/1/0001, so readers must allow for unset values.
    ''' </summary>
    Public istrMesAnoFat As String
    ''' <summary>
    ''' Short limits the value to the range -32768 to 32767. Assigning a larger Integer raises an
    ''' overflow exception under default checking.
    ''' </summary>
    Public iintBanderiaVigente As Short
    Public idteBandeira As Date
    ''' <summary>
    ''' Double stores whole numbers exactly only up to 2^53. For example, 9007199254740993 would
    ''' round to 9007199254740992.
    ''' </summary>
    Public idblNumNf As Double
    Public istrTabela As String
    Public ilngLimRes As Integer
    Public ilngLimRur As Integer
    Public idblNsuNr As Double
    Public iQtdBandeira As Integer
    ''' <summary>
    ''' An unset Date compares earlier than any real date. Range checks against it therefore pass
    ''' quietly when no value was assigned.
    ''' </summary>
    Public idteBase As Date
    Public istrArredTotNf As String
    Public istrFlgRessarcimento As String
    Public istrFlgCalcPisCofNAss As String
    Public istrFlgCalcPisCof As String
    Public istrAgrupaCobrarCorreio As String
    Public istrCodigoAgrupamentoCorreio As String
    Public istrCipIsentoBaixaRenda As String
    Public istrCalculaCodigoRegraEspecial As String
    Public idblAliqPIS As Double
    Public idblAliqCOF As Double
    Public idblPercentual As Double
    Public idblTotalVlrBaseCip As Double
    Public idblTotalNota As Double
    Public istrFlgTributoMunicipalEstadual As String
    ''' <summary>
    ''' Short again, so the same -32768 to 32767 range and overflow rule applies as for the other
    ''' Short field.
    ''' </summary>
    Public iintTipoFaturamento As Short

    ''' <summary>
    ''' These Private strings can be set only by members of this class, whichever partial
    ''' declaration those members sit in.
    ''' </summary>
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    ''' <summary>
    ''' The array is declared without a size, so it stays Nothing until assigned. Reading Length
    ''' before assignment throws NullReferenceException.
    ''' </summary>
    Private LImagem() As Byte
    ''' <summary>
    ''' A Private String that is Nothing until assigned, like the company fields above.
    ''' </summary>
    Private lUsuario As String
End Class
