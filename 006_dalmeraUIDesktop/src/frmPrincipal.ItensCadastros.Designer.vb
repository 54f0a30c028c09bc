Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuCadastros_UnidadesConsumidoras As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Enderecos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Enderecos_Cidades As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Enderecos_Distritos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Enderecos_Bairros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Enderecos_Logradouros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Enderecos_Transferencias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Bancos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Classes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Cargas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Executores As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Tensao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Regiao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_PrecosMae As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_ContratoskWh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_ControleUltrapassagemDevolucao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Tarifas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_Tributos As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Auxiliares_CorrecaoMonetaria As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_Fabricantes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_Situacao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_Disjuntor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_BobinaCorrente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_BobinaTensao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents nuCadastros_Medicao_Auxiliar_TipoPadraoMedicao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_TipoGrandezaMedicao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_TipoFases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Auxiliar_TipoMedidor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Medidor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Ramal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_Ramal_Ramal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_ImprimeFichaUCBT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_ConsultaAlteracoes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Medicao_ExportaImprimeDadosMedicao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCadastros_Comercial_Classificacao As System.Windows.Forms.ToolStripMenuItem

End Class
