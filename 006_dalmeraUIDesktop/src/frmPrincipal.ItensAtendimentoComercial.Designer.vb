Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuMovimentacaoArquivos_ExportaSubvencoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_CalculoFaturaComplementar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_CadernoLeitura As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_EnviarReceberDadosPalm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoA_Calculo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_AnalizeProcessamentoFaturas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_FaturaAvulsa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_DeclaracaoQuitacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Rota As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_AutoLeitura As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_RelatorioOcorrencias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecebimentos_DebitoContaCorrente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeiturasFaturamento_GrupoB_AnaliseLeituraMedia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReavisoECorteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReavisoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecebimentos_Devolucoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRelatorio_Fechamento_IcmsSpeedFiscal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercialUC_Faturamentos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Arrecadacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_Reaviso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_ConfereReaviso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_RegistroEntrega As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_Corte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_RegistrarCorte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_RegistrarCorteEspecial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_RelatorioControleReavisos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ReavisoCorte_RelatorioReavisosEstatistico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_EmAbertos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_DeclaracaoQuitacaoAnualDebitos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAtendimentoComercial_ControleCadUnico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_Arrecadacao_RecebimentosDiaBanco As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRelatorio_EmAbertos_TotalVencidosVencer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerramentas_Faturamento As System.Windows.Forms.ToolStripMenuItem
End Class
