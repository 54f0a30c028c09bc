Partial Friend Class FrmPDD
    Inherits System.Windows.Forms.Form
#Region "Código gerado pelo Windows Form Designer"

    Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
    Public WithEvents chkLigados As System.Windows.Forms.CheckBox
    Public WithEvents fmeSituacao As System.Windows.Forms.GroupBox
    Public WithEvents chkJudice As System.Windows.Forms.CheckBox
    Public WithEvents chkIluminacaoPublica As System.Windows.Forms.CheckBox
    Public WithEvents txtLimiteIluminacaoPublica As System.Windows.Forms.TextBox
    Public WithEvents chkServicoPublico As System.Windows.Forms.CheckBox
    Public WithEvents txtLimiteServicoPublico As System.Windows.Forms.TextBox
    Public WithEvents chkPoderPublico As System.Windows.Forms.CheckBox
    Public WithEvents txtLimitePoderPublico As System.Windows.Forms.TextBox
    Public WithEvents chkConsumoProprio As System.Windows.Forms.CheckBox
    Public WithEvents txtLimiteConsumoProprio As System.Windows.Forms.TextBox
    Public WithEvents chkComercial As System.Windows.Forms.CheckBox
    Public WithEvents txtLimiteComercial As System.Windows.Forms.TextBox
    Public WithEvents txtLimiteIndustrial As System.Windows.Forms.TextBox
    Public WithEvents txtLimiteRural As System.Windows.Forms.TextBox
    Public WithEvents txtLimiteResidencialBxRenda As System.Windows.Forms.TextBox
    Public WithEvents txtLimiteResidencial As System.Windows.Forms.TextBox
    Public WithEvents chkResidencial As System.Windows.Forms.CheckBox
    Public WithEvents chkResidencialBxRenda As System.Windows.Forms.CheckBox
    Public WithEvents chkRural As System.Windows.Forms.CheckBox
    Public WithEvents chkIndustrial As System.Windows.Forms.CheckBox
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents lblQtdeFaturasTotal As System.Windows.Forms.Label
    Public WithEvents lblQtdeFaturasJudice As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblQtdeFaturas As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
#End Region
End Class
