Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuCadastros_Auxiliares_CadContasContabilizacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuBarra As System.Windows.Forms.ToolStrip
    Friend WithEvents txtMsgNF3e As System.Windows.Forms.TextBox
    Friend WithEvents mnuMovimentacaoConsultarFaturaPendente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_ReorganizarRotas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_Bancos_ConsultaBoleto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Email As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_MediaTusdNovo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_EmAbertos_ConsumidoresAbertoMes_Novo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_PCLD_Novo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorios_Faturas_ConsultaMedia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_Bancos_Boleto_Pagos_Pix As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_Bancos_Liberar_Fatura_Mobile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_Bancos_Baixar_Pix_Fatura_Mobile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_ExportarDevec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Arrecadacao_Recebimentos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_IndicadoresContinuidade_ImportarIndicadores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewCadastros As ToolStripMenuItem
    Friend WithEvents mnuNewCadastros_Comercial As ToolStripMenuItem
    Friend WithEvents mnuNewCadastros_Comercial_Bandeiras As ToolStripMenuItem
    Friend WithEvents mnuNewCadastros_Comercial_Bandeiras_TipoBandeira As ToolStripMenuItem
    Friend WithEvents mnuNewCadastros_Comercial_Bandeiras_Bandeiras As ToolStripMenuItem
    Private WithEvents TimerServico As Timer
End Class
