Partial Class frmRecArq
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer "
    Public WithEvents txtNdVlr As System.Windows.Forms.TextBox
	Public WithEvents txtNdReg As System.Windows.Forms.TextBox
	Public WithEvents _lblAux_25 As System.Windows.Forms.Label
	Public WithEvents _lblAux_17 As System.Windows.Forms.Label
	Public WithEvents _lblAux_16 As System.Windows.Forms.Label
    Public WithEvents fmeNaoDebitado As System.Windows.Forms.GroupBox
    Public WithEvents txtDbTax As System.Windows.Forms.TextBox
    Public WithEvents txtDbReg As System.Windows.Forms.TextBox
    Public WithEvents txtDbVlr As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_26 As System.Windows.Forms.Label
    Public WithEvents _lblAux_15 As System.Windows.Forms.Label
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents fmeDebitado As System.Windows.Forms.GroupBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents _lblAux_21 As System.Windows.Forms.Label
    Public WithEvents _lblAux_23 As System.Windows.Forms.Label
    Public WithEvents _lblAux_22 As System.Windows.Forms.Label
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region
End Class
