Partial Class FrmEnviarBcos : Inherits System.Windows.Forms.Form

    Public WithEvents lblQtde As System.Windows.Forms.Label
    Public WithEvents lblValorTotal As System.Windows.Forms.Label
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents lblBanco As System.Windows.Forms.Label
    Public WithEvents lblArquivo As System.Windows.Forms.Label
    Public WithEvents lblSelecionarRota As System.Windows.Forms.Label
    Public WithEvents lblSequencial As System.Windows.Forms.Label
    Public WithEvents lblUCDados As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
