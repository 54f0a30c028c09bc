Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuFerramentas_Faturamento_ImportaMelreLia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_GerencialMelreLia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_IsentaMultaJuroCM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_ConveniosDiversosTaxas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento_MetaDesconto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_FaturaEmail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_ReceitaBandeiras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_RendaNaoFaturada As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_RetencoesPeriodo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_Samp945 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_TotalConsumidoresBaixaRendaMes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_EmissaoPlanilhaBaixaRenda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Fechamento_EmissaoPlanilhaAnexoVI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Arrecadacao_RecebimentosDia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Arrecadacao_RecebimentosDiaBancoClasse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Arrecadacao_DuplicidadePagamento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_EmAbertos_ConsumidoresAbertoPeriodo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_EmAbertos_ConsumidoresVencimento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Terceiros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Terceiros_IluminacaoPublica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Terceiros_Convenios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Servicos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Servicos_ServicosTaxados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Servicos_ConveniosDiversos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_ReservaPDD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_Reserva As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Utilitarios_EditorConfiguracoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Controle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Controle_Usuarios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Controle_Permissoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Outros_ReservaSintetico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_BancoDados As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_BancoDados_Configurar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_BancoDados_Backup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_BancoDados_RestaurarBackup As System.Windows.Forms.ToolStripMenuItem
End Class
