Partial Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblInjetadoP As Label
    Friend WithEvents txtInjetadoAnteriorP As TextBox
    Friend WithEvents txtInjetadoAtualP As TextBox
    Friend WithEvents lblInjetadoFP As Label
    Friend WithEvents txtResiduoInjetadoFP As TextBox
    Friend WithEvents txtInjetadoAtualFP As TextBox
    Friend WithEvents txtResiduoInjetadoP As TextBox
    Friend WithEvents txtInjetadoAnteriorFP As TextBox
    Friend WithEvents txtInjetadoP As TextBox
    Friend WithEvents txtInjetadoFP As TextBox
    Friend WithEvents lblAnteriorAux1 As Label
    Friend WithEvents grpHorosazonalkWh As GroupBox
    Friend WithEvents lblResiduoAux0 As Label
    Friend WithEvents tlpHorosazonalkWh As TableLayoutPanel
    Friend WithEvents lblLeituraP As Label
    Friend WithEvents txtLeituraAnteriorP As TextBox
    Friend WithEvents txtLeituraAtualP As TextBox
    Friend WithEvents lblLeituraFP As Label
    Friend WithEvents txtLeituraAtualFP As TextBox
    Friend WithEvents txtLeituraAnteriorFP As TextBox
    Friend WithEvents txtConsumoP As TextBox
    Friend WithEvents txtConsumoFP As TextBox
    Friend WithEvents txtResiduoP As TextBox
    Friend WithEvents txtResiduoFP As TextBox
    Friend WithEvents lblConsumoAux0 As Label
    Friend WithEvents lblAnteriorAux0 As Label
    Friend WithEvents lblAtualAux0 As Label
End Class
