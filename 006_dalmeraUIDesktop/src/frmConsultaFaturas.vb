' Declares a designer-marked partial Windows Forms class that implements ILocalizavel, with
' text-box grid columns and two check boxes declared Friend WithEvents. It also holds private
' state: a data table, a list and an array of grid rows, an array of columns, an image byte array
' and a group of company text fields. All of these are instance fields, so each open form keeps
' its own copy.
Imports System.DirectoryServices.ActiveDirectory
Imports ENTIDADE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConsultaFaturas
    Inherits System.Windows.Forms.Form
    Implements ILocalizavel

    ''' <summary>
    ''' IContainer slot for components that must be disposed along with the form; like any reference
    ''' field it stays Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each column is Friend WithEvents, so code anywhere in the same assembly can reach it, and
    ''' handlers bound with Handles clauses follow the field: assigning a new column object moves
    ''' them to that object.
    ''' </summary>
    Friend WithEvents cDemandaContratadaPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDemandaFaturadaPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDemandaUltrapassadaPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDemandaMedidaFPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDemandaContratadaFPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDemandaFaturadaFPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDemandaUltrapassadaFPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cReativoPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cReativoFPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cBaseCalcICMS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cAliqICMS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorICMS1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cBaseCalcICMS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cAliqICMS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorICMS2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cBaseCalcPIS_COFINS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cAliqPIS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorPIS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cAliqCOFINS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorCOFINS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorMulta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorJuros As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorCorrecao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorIluminacaoPublica As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorSubvencao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorDiversos As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorDevolucoes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMediaLida As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMediaLidaPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMediaLidaFPonta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cSituacao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDataPagamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cDataCancelamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMotivoCancelamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cUsuarioCancelamento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cRefaturada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cRefaturadaNF As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMesAnoRefaturada As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMicrogeracao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMicrogeracaoDistribuida As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cGrupoGD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cCustoDisponibilidade As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorLiquido As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cValorTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cIsentoICMS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cFaturaMobile As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Declared WithEvents like the columns, so events such as CheckedChanged can be bound with
    ''' Handles clauses; nothing in this declaration stops both boxes from being checked at once.
    ''' </summary>
    Friend WithEvents chkMobileNAO As System.Windows.Forms.CheckBox
    Friend WithEvents chkMobileSIM As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Starts as Nothing, so any member access on it before assignment throws a
    ''' NullReferenceException.
    ''' </summary>
    Private pFaturasParaExibir As DataTable

    ''' <summary>
    ''' A List also starts as Nothing and must be created with New before Add or Count can be used
    ''' on it.
    ''' </summary>
    Private pLinhasDataGridView As List(Of DataGridViewRow)

    ''' <summary>
    ''' An array's length is fixed once it is created, so adding columns later needs ReDim Preserve
    ''' or a new array.
    ''' </summary>
    Private pColunasParaLocalizar() As DataGridViewTextBoxColumn

    ''' <summary>
    ''' Variável global que armazena o logotipo da empresa para implementação em relatórios.
    ''' Imagem DEVE ser monocromática com fundo branco e caracteres em tons de cinza. Recomendável para fins de impressão.
    ''' </summary>
    Private LImagem() As Byte

    ''' <summary>
    ''' The company text fields are plain Strings, each Nothing until set; VB's &amp; operator
    ''' treats Nothing as an empty string, but calling a method such as Trim on an unset field
    ''' throws.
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
    ''' Fixed-length row array kept apart from the List in pLinhasDataGridView, so the two can hold
    ''' different rows; a row referenced here stays alive even after it is removed from the grid.
    ''' </summary>
    Private pLinhasAntesFiltroMobile() As DataGridViewRow
End Class
