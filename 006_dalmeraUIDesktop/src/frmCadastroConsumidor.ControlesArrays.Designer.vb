Partial Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    Public WithEvents _fmeMedidor_3 As System.Windows.Forms.GroupBox
    Public WithEvents _TabUnidCons_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents TabUnidCons As System.Windows.Forms.TabControl
    Public WithEvents labelStatus As System.Windows.Forms.Label
    Public WithEvents _lblAux_165 As System.Windows.Forms.Label
    Public WithEvents _lblAux_36 As System.Windows.Forms.Label
    Public WithEvents _lblAux_37 As System.Windows.Forms.Label
    Public WithEvents _lblAux_38 As System.Windows.Forms.Label
    Public WithEvents _lblAux_40 As System.Windows.Forms.Label
    Public WithEvents _lblAux_39 As System.Windows.Forms.Label
    Public WithEvents _lblAux_41 As System.Windows.Forms.Label
    Public WithEvents _TabConsum_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents TabConsum As System.Windows.Forms.TabControl
    Public WithEvents _lblAux_163 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents fmeAuxConsumidor As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents fmeAuxUcDados As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents fmeAuxUcEndereco As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents fmeAuxUcOutros As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents fmeMedidor As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
End Class
