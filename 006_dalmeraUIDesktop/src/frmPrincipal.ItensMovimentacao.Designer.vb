Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuCadastros_Comercial_Classificacao_Grupos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Classificacao_Tipos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Setores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Setores_Grupos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Setores_Setor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Setores_Usuarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Bandeiras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Bandeiras_TipoBandeira As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Bandeiras_Bandeiras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_ConferenciaFaturamento As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuRelatorio_Fechamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_TotalFaturamentoAnual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_ReativosDemandaUltrapassagem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoA_ImportarLeituras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_Finalizar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_Finalizar_Rota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_Finalizar_Mes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_CancelamentoFaturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuLeiturasFaturamento_CalculoNivelTensao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_ImpressaoFaturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMovimentacaoArquivos_NIS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_ControleSubvencao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_SorteioUnidadesConsumidoras As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_RessarcimentoIndicadores As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotal As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_RessarcimentoIndicadoresTotalAno As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMovimentacaoArquivos_Convenio115 As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_EnviarDadosConsLivresSef As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_ImportarDadosConsLivresSef As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_EnviarBxRendaJul2010 As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_EmissaoTseeDmr As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_ExportaFaturas As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_ExportaDadosAna As ToolStripMenuItem
End Class
