Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuFerramentas_FazerBackupBancoDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Mercado As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_BancoDados_ExecutaComandos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_EstatisticaOperacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Diversos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_DesligadosLigadosFase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_MediaTusd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Nis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Reclamacoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_OrdemServico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Medidores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Pee As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Reclamacoes_ReclamacaoGeral As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Reclamacoes_ReclamacaoEstatistica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Reclamacoes_ReclamacaoTotalUC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Gtf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_LactoCvTxDv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_PEE_Periodo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_ExportaContabilidade As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_BonusItaipu As ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_MediaConsumos As ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Inadimplencia As ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_CadastroClasseCodigos As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_NF3E As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_Bancos_Remessa As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_Bancos_Boleto As ToolStripMenuItem
    Friend WithEvents mnuRecebimentos_DebitoContaCorrente_Remessa As ToolStripMenuItem
    Friend WithEvents mnuRecebimentos_DebitoContaCorrente_Boleto As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_NF3E_Exportar As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_NF3E_Cancelar As ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_EnviarRotaParaLeituraDoAPP As ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_VoltarFaturaArrecadacao As ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_VoltarFaturaArrecadacao_A_IP As ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_RefaturamentoCanceladas As ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_TotalFaturamentoMesVw As ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_EnvioEmail As ToolStripMenuItem
End Class
