Partial Class frmCadastroBancos
    Inherits System.Windows.Forms.Form

    Public WithEvents _txtB04_12 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_11 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_10 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_9 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_8 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_7 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_6 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtB04_0 As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_18 As System.Windows.Forms.Label
    Public WithEvents _lblAux_17 As System.Windows.Forms.Label
    Public WithEvents _lblAux_16 As System.Windows.Forms.Label
    Public WithEvents _lblAux_15 As System.Windows.Forms.Label
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents fmeAuxiliar As System.Windows.Forms.GroupBox
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents fmeCadastro As System.Windows.Forms.GroupBox
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents txtB04 As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
End Class
