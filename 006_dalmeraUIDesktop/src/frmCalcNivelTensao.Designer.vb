Imports Microsoft.VisualBasic.Compatibility.VB6

Friend Partial Class frmCalcNivelTensao
    Inherits Form

    Public WithEvents _lblAux_18 As Label
    Public WithEvents _lblAux_17 As Label
    Public WithEvents _fmeAux_2 As GroupBox
    Public WithEvents _lblAux_21 As Label
    Public WithEvents fmeRessarcimento As Panel
    Public WithEvents cmdAnalizar As Button
    Public WithEvents cmdFechar As Button
    Public WithEvents cmdLocalizar As Button
    Public WithEvents txtTa As TextBox
    Public WithEvents txtConta As TextBox
    Public WithEvents txtLivro As TextBox
    Public WithEvents txtZona As TextBox
    Public WithEvents txtNome As TextBox
    Public WithEvents txtGrupo As TextBox
    Public WithEvents txtTensao As TextBox
    Public WithEvents txtRegiao As TextBox
    Public WithEvents txtFase As TextBox
    Public WithEvents txtSituacao As TextBox
    Public WithEvents txtKei As TextBox
    Public WithEvents txtTipoTensao As TextBox
    Public WithEvents _lblAux_0 As Label
    Public WithEvents _lblAux_10 As Label
    Public WithEvents _lblAux_11 As Label
    Public WithEvents _lblAux_12 As Label
    Public WithEvents _lblAuxi_102 As Label
    Public WithEvents _lblAuxi_18 As Label
    Public WithEvents _lblAuxi_21 As Label
    Public WithEvents _lblAux_13 As Label
    Public WithEvents _lblAux_14 As Label
    Public WithEvents _fmeAux_0 As GroupBox
    Public WithEvents txtDRP As TextBox
    Public WithEvents txtDRPm As TextBox
    Public WithEvents txtDRC As TextBox
    Public WithEvents txtDRCm As TextBox
    Public WithEvents txtK1 As TextBox
    Public WithEvents txtK2 As TextBox
    Public WithEvents txtIni As TextBox
    Public WithEvents txtFim As TextBox
    Public WithEvents txtDiasMedicao As TextBox
    Public WithEvents _lblAux_1 As Label
    Public WithEvents _lblAux_2 As Label
    Public WithEvents _lblAux_4 As Label
    Public WithEvents _lblAux_5 As Label
    Public WithEvents _lblAux_6 As Label
    Public WithEvents _lblAux_7 As Label
    Public WithEvents _lblAux_8 As Label
    Public WithEvents _lblAux_9 As Label
    Public WithEvents _lblAux_15 As Label
    Public WithEvents _fmeAux_1 As GroupBox
    Public WithEvents _lblAux_16 As Label
    Public WithEvents _lblAux_3 As Label
    Public WithEvents fmeAux As GroupBoxArray
    Public WithEvents lblAux As LabelArray
    Public WithEvents lblAuxi As LabelArray
End Class
