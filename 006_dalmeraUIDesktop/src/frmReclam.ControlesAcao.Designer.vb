Partial Class frmReclam
    Inherits System.Windows.Forms.Form

    Public WithEvents cmbPrazo As System.Windows.Forms.ComboBox
    Public WithEvents dtpDiaAgenda As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpHoraAgenda As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_43 As System.Windows.Forms.Label
    Public WithEvents _lblAux_42 As System.Windows.Forms.Label
    Public WithEvents _lblAux_31 As System.Windows.Forms.Label
    Public WithEvents _lblAux_32 As System.Windows.Forms.Label
    Public WithEvents _lblAux_37 As System.Windows.Forms.Label
    Public WithEvents _lblAux_38 As System.Windows.Forms.Label
    Public WithEvents fmeInformacoes As System.Windows.Forms.GroupBox
    Public WithEvents _sstabTextos_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents txtAcao As System.Windows.Forms.TextBox
    Public WithEvents OpbProcede As System.Windows.Forms.RadioButton
    Public WithEvents OpbImprocedente As System.Windows.Forms.RadioButton
    Public WithEvents dtpAcao As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpHoraAcao As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_29 As System.Windows.Forms.Label
    Public WithEvents _lblAux_28 As System.Windows.Forms.Label
    Public WithEvents _lblAux_30 As System.Windows.Forms.Label
    Public WithEvents fmeAcao As System.Windows.Forms.GroupBox
    Public WithEvents _sstabTextos_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents sstabTextos As System.Windows.Forms.TabControl
    Public WithEvents _lblAux_40 As System.Windows.Forms.Label
    Public WithEvents _lblAux_33 As System.Windows.Forms.Label
    Public WithEvents _lblAux_22 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents chkAux As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
