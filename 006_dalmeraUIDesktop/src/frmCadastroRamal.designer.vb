Partial Class frmCadastroRamal
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdLocalizaRamalIsolacao As Button
    Public WithEvents txtDsRamalMaterial As TextBox
    Public WithEvents txtIdRamalMaterial As TextBox
    Public WithEvents cmdLocalizarRamalMaterial As Button
    Public WithEvents txtDsRamalTensaoIsolacao As TextBox
    Public WithEvents txtIdRamalTensaoIsolacao As TextBox
    Public WithEvents cmdLocalizarRamalTensaoIsolacao As Button
    Public WithEvents txtDsProprietario As TextBox
    Public WithEvents txtIdProprietario As TextBox
    Public WithEvents cmdLocalizarProprietario As Button
    Public WithEvents txtDsSituacao As TextBox
    Public WithEvents txtIdSituacao As TextBox
    Public WithEvents cmdLocalizarSituacao As Button
    Public WithEvents cmdExcluiUnidadeConsumidora As Button
    Public WithEvents txtIdTipoPadraoMedicao As TextBox
    Public WithEvents txtIdUnidadeConsumidora As TextBox
    Public WithEvents cmdNovoUnidadeConsumdiora As Button
    Public WithEvents txtNomeUnidadeConsumidora As TextBox
    Public WithEvents txtZona As TextBox
    Public WithEvents txtLivro As TextBox
    Public WithEvents txtConta As TextBox
    Public WithEvents cmdLocalizarUnidadeConsumdiora As Button
    Public WithEvents _lblAux_10 As Label
    Public WithEvents _fmeAux_2 As GroupBox
    Public WithEvents _lblAux_9 As Label
    Public WithEvents _lblAux_8 As Label
    Public WithEvents _lblAux_1 As Label
    Public WithEvents _lblAux_0 As Label
    Public WithEvents _lblAux_2 As Label
    Public WithEvents _lblAux_3 As Label
    Public WithEvents _lblAux_4 As Label
    Public WithEvents _lblAux_5 As Label
    Public WithEvents _lblAux_6 As Label
    Public WithEvents _lblAux_7 As Label
    Public WithEvents fmeCadastro As GroupBox
    Public WithEvents cmdSalvar As Button
    Public WithEvents cmdFechar As Button
    Public WithEvents cmdLocalizar As Button
    Public WithEvents cmdExcluir As Button
    Public WithEvents cmdNovo As Button
    Public WithEvents cmdImprimir As Button
    Public WithEvents lblSituacao As Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
