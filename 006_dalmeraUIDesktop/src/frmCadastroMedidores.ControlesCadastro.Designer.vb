Partial Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

    Public WithEvents txtId As System.Windows.Forms.TextBox
    Public WithEvents txtNumero As System.Windows.Forms.TextBox
    Public WithEvents dtpFabricacao As System.Windows.Forms.DateTimePicker
    Public WithEvents txtModelo As System.Windows.Forms.TextBox
    Public WithEvents txtDsTipoGrandezaMedida As System.Windows.Forms.TextBox
    Public WithEvents txtIdTipoGrandezaMedida As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizarTipoGrandezaMedida As System.Windows.Forms.Button
    Public WithEvents chkFaseN As System.Windows.Forms.CheckBox
    Public WithEvents chkFaseC As System.Windows.Forms.CheckBox
    Public WithEvents chkFaseB As System.Windows.Forms.CheckBox
    Public WithEvents chkFaseA As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents _lblAux_23 As System.Windows.Forms.Label
    Public WithEvents _lblAux_22 As System.Windows.Forms.Label
    Public WithEvents _lblAux_21 As System.Windows.Forms.Label
    Public WithEvents _lblAux_20 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents fmeCadastro As System.Windows.Forms.GroupBox
    Public WithEvents lblSituacao As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
