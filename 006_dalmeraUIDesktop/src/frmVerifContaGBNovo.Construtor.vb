' Windows Forms screen for re-billing an account, in a partial class. The constructor only calls
' InitializeComponent, and Dispose releases the designer component container before the base
' form's own cleanup. The WithEvents fields hold the screen's controls: a note number and month
' lookup, consumer unit, account, book and zone fields, a grid of items, original readings and
' dates, and the recalculated final-invoice readings, consumption and dates with calculate, print
' and close buttons. Two pairs of entity and repository objects for running database updates are
' created together with each form instance.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any setup added to the constructor that touches controls must come after
    ''' InitializeComponent, because until then the WithEvents control fields are still Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call; on finalization it is False, and
        ' managed components must not be touched then.
        If Disposing Then
            ' The container can be Nothing when no designer component needed one, so the check
            ' avoids a null reference.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base form call runs on both paths, so window handles and child controls are always
        ' released.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new control instance moves any
    ''' Handles-clause event handlers to the new control.
    ''' </summary>
    Public WithEvents btn_Refaturamento_Imprimr_Fatura As System.Windows.Forms.Button
    Public WithEvents btn_Refaturamento_Fatura_Final_Fechar As System.Windows.Forms.Button
    Public WithEvents btn_Refaturamento_Calcular As System.Windows.Forms.Button
    ''' <summary>
    ''' The check box, together with the calculate button, sits among the final-invoice controls;
    ''' its checked state is read only by code outside this part of the class.
    ''' </summary>
    Public WithEvents chk_Refaturamento_Fatura_Final_Calcula_Credito_Devolver As System.Windows.Forms.CheckBox
    Public WithEvents txt_Refaturamento_Fatura_Final_Faturado As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Fatura_Final_Dias_Consumo As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Fatura_Final_Constante As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Fatura_Final_Consumo As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Fatura_Final_Leitura_Anterior As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Fatura_Final_Leitura_Atual As System.Windows.Forms.TextBox
    Public WithEvents lbl_Refaturamento_Fatura_Final_Faturado As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Fatura_Final_Dias_Consumo As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Fatura_Final_Constante As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Fatura_Final_Consumo As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Fatura_Final_Leitura_Anterior As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Fatura_Final_Leitura_Atual As System.Windows.Forms.Label
    ''' <summary>
    ''' Group box for the recalculated final-invoice readings, consumption, days and billed amount.
    ''' </summary>
    Public WithEvents gbx_Refaturamento_Fatura_Final_Consumo_Leitura As System.Windows.Forms.GroupBox
    Public WithEvents lbl_ReFaturamento_Fatura_Final_Data_Leitura_Atual As System.Windows.Forms.Label
    Public WithEvents lbl_ReFaturamento_Fatura_Final_Data_Faturamento As System.Windows.Forms.Label
    Public WithEvents lbl_ReFaturamento_Fatura_Final_Data_Vencimento As System.Windows.Forms.Label
    Public WithEvents lbl_ReFaturamento_Fatura_Final_Data_Apresenta As System.Windows.Forms.Label
    Public WithEvents lbl_ReFaturamento_Fatura_Final_Data_Proxima_Leitura As System.Windows.Forms.Label
    Public WithEvents lbl_ReFaturamento_Fatura_Final_Data_Leitura_Anterior As System.Windows.Forms.Label
    ''' <summary>
    ''' Group box for the final invoice's reading, billing, due and next-reading dates.
    ''' </summary>
    Public WithEvents gbx_Datas_Refaturamento_Fatura_Final As System.Windows.Forms.GroupBox
    Public WithEvents txt_Refaturamento_Data_Vencimento As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Data_Leitura_Anterior As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Data_Leitura_Atual As System.Windows.Forms.TextBox
    Public WithEvents lbl_Refaturamento_Data_Vencimento As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Data_Leitura_Anterior As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Data_Leitura_Atual As System.Windows.Forms.Label
    ''' <summary>
    ''' Group box for the original note's due date and reading dates.
    ''' </summary>
    Public WithEvents gbx_Refaturamento_Datas_Nota_Fiscal As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Note number and month-year fields with the search button form the lookup that starts
    ''' re-billing.
    ''' </summary>
    Public WithEvents txt_Refaturamento_Numero_Nota_Fiscal As System.Windows.Forms.TextBox
    Public WithEvents btn_Refaturamento_Busca_Nota_Fiscal As System.Windows.Forms.Button
    Public WithEvents txt_Refaturamento_Mes_Ano_Nota_Fiscal As System.Windows.Forms.TextBox

    Public WithEvents txt_Refaturamento_Nome_Unidade_Consumidora As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Conta As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Livro As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Zona As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ActiveX interop wrapper, so the underlying COM grid control must be registered on the
    ''' machine for the form to load.
    ''' </summary>
    Public WithEvents mfg_Refaturamento_Dados_Itens As AxMSFlexGridLib.AxMSFlexGrid

    Public WithEvents txt_Refaturamento_Consumo As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Leitura_Anterior As System.Windows.Forms.TextBox
    Public WithEvents txt_Refaturamento_Leitura_Atual As System.Windows.Forms.TextBox
    Public WithEvents lbl_Refaturamento_Consumo As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Leitura_Anterior As System.Windows.Forms.Label
    Public WithEvents lbl_Refaturamento_Leitura_Atual As System.Windows.Forms.Label
    ''' <summary>
    ''' Group box for the original note's readings and consumption, kept apart from the recalculated
    ''' values.
    ''' </summary>
    Public WithEvents gbx_Refaturamento_Consumo_Leitura_Nota_Fiscal As System.Windows.Forms.GroupBox

    '#########################################################################################################
    '################################ Declaração  dos Objetos da classe fatd-faturamento.BLL #################
    '#########################################################################################################
#Region "Objeto da classe fatd-faturamento.BLL para Executar e/ou Atualizar Banco de Dados"
    ''' <summary>
    ''' Field initializers run before the constructor body, so these objects already exist when
    ''' InitializeComponent finishes and handlers fire; each form instance gets its own pair set.
    ''' </summary>
    Private objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
#End Region

End Class
