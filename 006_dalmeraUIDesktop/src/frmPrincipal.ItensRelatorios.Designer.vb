Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuLeiturasFaturamento_GrupoB_FatPorAgrup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_UC_Sem_Fatura As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_AcimaAbaixoDaMedia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MicroGeraçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_MicroGeracao_Movimentacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Conferencia_Consumo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents mnuRelatorio_Outros_Consumidores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_DataDeLeitura As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_MicrogeradorXVinculados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_NovaTarifas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DescontosGDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Leiturista As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_LogLeituristaRota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IniciarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaturasCanceladasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuManutencao_GerarUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuManutencao_VerificaAtualizacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FaturaFinalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_CriacaoPixECodigoBarras As ToolStripMenuItem
    Friend WithEvents TestesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_RetornoBanco As ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_CADRNF As ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Parcelamento As ToolStripMenuItem
    Friend WithEvents mnuRecebimentos_DiretoArrecadadores As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_ArquivoAneel As ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_Fotos As ToolStripMenuItem
    Friend WithEvents FaturasPagasBancosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Servicos As ToolStripMenuItem
    Friend WithEvents MicroGeraçãoToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SaldoMovimentaçãoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_TotalFaturamentoMes911 As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_NF3E_Consultar As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_ExportaRelatorios As ToolStripMenuItem
    Friend WithEvents mnuMovimentacaoArquivos_NF3E_Substituir As ToolStripMenuItem
    Friend WithEvents GerarReavisoAutomáticoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Arrecadacao_Recebimentos98 As ToolStripMenuItem
End Class
