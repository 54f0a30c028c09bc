Partial Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"
    Public WithEvents txtIdDisjuntor As System.Windows.Forms.TextBox
    Public WithEvents txtDsDisjuntor As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarTipoPadraoMedicao As System.Windows.Forms.Button
    Public WithEvents txtIdTipoPadraoMedicao As System.Windows.Forms.TextBox
    Public WithEvents txtDsTipoPadraoMedicao As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarTransformador As System.Windows.Forms.Button
    Public WithEvents txtIdTransformador As System.Windows.Forms.TextBox
    Public WithEvents txtDsTransformador As System.Windows.Forms.TextBox
    Public WithEvents txtConstKWhP As System.Windows.Forms.TextBox
    Public WithEvents txtConstKWhFP As System.Windows.Forms.TextBox
    Public WithEvents txtConstKWP As System.Windows.Forms.TextBox
    Public WithEvents txtConstKWFP As System.Windows.Forms.TextBox
    Public WithEvents txtConstKVArhP As System.Windows.Forms.TextBox
    Public WithEvents txtConstKVArhFP As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents _lblAux_15 As System.Windows.Forms.Label
    Public WithEvents _lblAux_16 As System.Windows.Forms.Label
    Public WithEvents _lblAux_17 As System.Windows.Forms.Label
    Public WithEvents _lblAux_18 As System.Windows.Forms.Label
    Public WithEvents _lblAux_19 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents txtConstKWh As System.Windows.Forms.TextBox
    Public WithEvents txtConstKW As System.Windows.Forms.TextBox
    Public WithEvents txtConstKVArh As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents cmbDigitos As System.Windows.Forms.ComboBox
    Public WithEvents cmdLocalizarTipoFases As System.Windows.Forms.Button
    Public WithEvents txtIdTipoFases As System.Windows.Forms.TextBox
    Public WithEvents txtDsTipoFases As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarBobinaTensao As System.Windows.Forms.Button
    Public WithEvents txtIdBobinaTensao As System.Windows.Forms.TextBox
    Public WithEvents txtDsBobinaTensao As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarBobinaCorrente As System.Windows.Forms.Button
    Public WithEvents txtIdBobinaCorrente As System.Windows.Forms.TextBox
    Public WithEvents txtDsBobinaCorrente As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarFabricantes As System.Windows.Forms.Button
    Public WithEvents txtIdFabricantes As System.Windows.Forms.TextBox
    Public WithEvents txtDsFabricantes As System.Windows.Forms.TextBox
    Public WithEvents txtDsTipoMedidor As System.Windows.Forms.TextBox
    Public WithEvents txtIdTipoMedidor As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarTipoMedidor As System.Windows.Forms.Button
#End Region
End Class
