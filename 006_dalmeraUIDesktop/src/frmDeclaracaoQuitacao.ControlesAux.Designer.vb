Partial Class frmDeclaracaoQuitacao
    Inherits System.Windows.Forms.Form

    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
