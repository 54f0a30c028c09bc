Partial Class frmRecMan
    Inherits System.Windows.Forms.Form

    Public WithEvents txtMesAno As System.Windows.Forms.TextBox
    Public WithEvents cmdReceber As System.Windows.Forms.Button
    Public WithEvents Line1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents txtUnidId As System.Windows.Forms.TextBox
    Public WithEvents txtConsId As System.Windows.Forms.TextBox
    Public WithEvents txtVenc As System.Windows.Forms.TextBox
    Public WithEvents txtZLC As System.Windows.Forms.TextBox
    Public WithEvents txtMAno As System.Windows.Forms.TextBox
    Public WithEvents txtNf As System.Windows.Forms.TextBox
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents txtValor As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdReimprimir As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdImp As System.Windows.Forms.Button
    Public WithEvents txtTotReg As System.Windows.Forms.TextBox
    Public WithEvents txtValTot As System.Windows.Forms.TextBox
    Public WithEvents cmdDel As System.Windows.Forms.Button
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
End Class
