Partial Class frmConvenios
    Inherits System.Windows.Forms.Form

    Public WithEvents _lblAuxA_1 As System.Windows.Forms.Label
    Public WithEvents _lblAuxC_1 As System.Windows.Forms.Label
    Public WithEvents _lblAuxD_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents _sstConvDivTaxas_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _cmbCodigos_2 As System.Windows.Forms.ComboBox
    Public WithEvents _txtValor_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtReferencia_2 As System.Windows.Forms.TextBox
    Public WithEvents _lblAuxG_2 As System.Windows.Forms.Label
    Public WithEvents _lblAuxE_2 As System.Windows.Forms.Label
    Public WithEvents _lblAuxF_2 As System.Windows.Forms.Label
    Public WithEvents _lblAuxB_2 As System.Windows.Forms.Label
    Public WithEvents _lblAuxA_2 As System.Windows.Forms.Label
    Public WithEvents _lblAuxC_2 As System.Windows.Forms.Label
    Public WithEvents _lblAuxD_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents _sstConvDivTaxas_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents sstConvDivTaxas As System.Windows.Forms.TabControl
    Public WithEvents cmbCodigos As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
    Public WithEvents dtpFim As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpIni As System.Windows.Forms.DateTimePicker
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblAuxA As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblAuxB As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblAuxC As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblAuxD As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblAuxE As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblAuxF As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblAuxG As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblValorTotal As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents opbSelecao As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
    Public WithEvents txtReferencia As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents txtValor As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
