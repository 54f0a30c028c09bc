Partial Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtDemandaReativaFP As TextBox
    Friend WithEvents lblConsumoAux4 As Label
    Friend WithEvents lblAtualAux4 As Label
    Friend WithEvents lblAnteriorAux4 As Label
    Friend WithEvents grpHorosazonalKVArh As GroupBox
    Friend WithEvents lblResiduoAux3 As Label
    Friend WithEvents tlpHorosazonalKVArh As TableLayoutPanel
    Friend WithEvents txtResiduoConsumoReativoFP As TextBox
    Friend WithEvents lblConsumoReativoP As Label
    Friend WithEvents txtResiduoConsumoReativoP As TextBox
    Friend WithEvents txtConsumoReativoAnteriorP As TextBox
    Friend WithEvents txtConsumoReativoAtualP As TextBox
    Friend WithEvents lvlReativoFP As Label
    Friend WithEvents txtConsumoReativoAtualFP As TextBox
    Friend WithEvents txtConsumoReativoAnteriorFP As TextBox
    Friend WithEvents txtConsumoReativoP As TextBox
    Friend WithEvents txtConsumoReativoFP As TextBox
    Friend WithEvents lblConsumoAux3 As Label
    Friend WithEvents lblAtualAux3 As Label
    Friend WithEvents lblAnteriorAux3 As Label
    Friend WithEvents grpHorosazonalkW As GroupBox
    Friend WithEvents lblConsumoAux2 As Label
    Friend WithEvents lblResiduoAux2 As Label
    Friend WithEvents lblAnteriorAux2 As Label
    Friend WithEvents lblAtualAux2 As Label
    Friend WithEvents tlpHorosazonalkW As TableLayoutPanel
    Friend WithEvents lblDemandaP As Label
    Friend WithEvents txtDemandaAnteriorP As TextBox
    Friend WithEvents txtResiduoDemandaFP As TextBox
    Friend WithEvents txtResiduoDemandaP As TextBox
    Friend WithEvents txtDemandaAtualP As TextBox
    Friend WithEvents lblDemandaFP As Label
    Friend WithEvents txtDemandaAtualFP As TextBox
    Friend WithEvents txtDemandaAnteriorFP As TextBox
    Friend WithEvents txtDemandaP As TextBox
    Friend WithEvents txtDemandaFP As TextBox
    Friend WithEvents grpHorosazonalSCEE As GroupBox
    Friend WithEvents lblConsumoAux1 As Label
    Friend WithEvents lblResiduoAux1 As Label
    Friend WithEvents lblAtualAux1 As Label
    Friend WithEvents tlpHorosazonalSCEE As TableLayoutPanel
End Class
