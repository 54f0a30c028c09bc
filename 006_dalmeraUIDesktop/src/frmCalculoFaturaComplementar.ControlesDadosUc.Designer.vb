Partial Class frmCalculoFaturaComplementar
    Inherits System.Windows.Forms.Form

    Public WithEvents chkicms_diferido As System.Windows.Forms.CheckBox
    Public WithEvents chkisento_icms As System.Windows.Forms.CheckBox
    Public WithEvents chkisento_iluminacao As System.Windows.Forms.CheckBox
    Public WithEvents chkvencimento_proximo_mes As System.Windows.Forms.CheckBox
    Public WithEvents chklivre_verde As System.Windows.Forms.CheckBox
    Public WithEvents chklivre_leitura_consumo As System.Windows.Forms.CheckBox
    Public WithEvents chkisento_icms_tusd As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_9 As System.Windows.Forms.GroupBox
    Public WithEvents txtIdClasse As System.Windows.Forms.TextBox
    Public WithEvents txtDescrClasse As System.Windows.Forms.TextBox
    Public WithEvents txtFase As System.Windows.Forms.TextBox
    Public WithEvents txtBancoAgencia As System.Windows.Forms.TextBox
    Public WithEvents txtBancoCC As System.Windows.Forms.TextBox
    Public WithEvents txtDesBanco As System.Windows.Forms.TextBox
    Public WithEvents txtRegiao As System.Windows.Forms.TextBox
    Public WithEvents txtIdBanco As System.Windows.Forms.TextBox
    Public WithEvents txtTensao As System.Windows.Forms.TextBox
    Public WithEvents txtCpfCnpjC As System.Windows.Forms.TextBox
    Public WithEvents txtCpfCnpjUC As System.Windows.Forms.TextBox
    Public WithEvents txtUnid_Id As System.Windows.Forms.TextBox
    Public WithEvents txtCons_Id As System.Windows.Forms.TextBox
    Public WithEvents txtCfop As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_59 As System.Windows.Forms.Label
    Public WithEvents _lblAux_26 As System.Windows.Forms.Label
    Public WithEvents _lblAux_30 As System.Windows.Forms.Label
    Public WithEvents _lblAux_27 As System.Windows.Forms.Label
    Public WithEvents _lblAux_29 As System.Windows.Forms.Label
    Public WithEvents _lblAux_28 As System.Windows.Forms.Label
    Public WithEvents _lblAux_31 As System.Windows.Forms.Label
    Public WithEvents _lblAux_34 As System.Windows.Forms.Label
    Public WithEvents _lblAux_35 As System.Windows.Forms.Label
    Public WithEvents _lblAux_36 As System.Windows.Forms.Label
    Public WithEvents _lblAux_25 As System.Windows.Forms.Label
    Public WithEvents _lblAux_24 As System.Windows.Forms.Label
    Public WithEvents fmeDadosUc As System.Windows.Forms.GroupBox
    Public WithEvents _sstItens_TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents sstItens As System.Windows.Forms.TabControl
    Public WithEvents lblStatus As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
