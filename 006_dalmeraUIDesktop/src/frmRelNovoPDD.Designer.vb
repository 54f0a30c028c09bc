Partial Friend Class frmRelNovoPDD
    Inherits System.Windows.Forms.Form

    Public WithEvents txtLimiteServicoPublico As System.Windows.Forms.TextBox
    Public WithEvents chkServicoPublico As System.Windows.Forms.CheckBox
    Public WithEvents txtLimiteIluminacaoPublica As System.Windows.Forms.TextBox
    Public WithEvents chkIluminacaoPublica As System.Windows.Forms.CheckBox
    Public WithEvents chkJudice As System.Windows.Forms.CheckBox
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents chkDesativados As System.Windows.Forms.CheckBox
    Public WithEvents chkCortados As System.Windows.Forms.CheckBox
    Public WithEvents chkDesligados As System.Windows.Forms.CheckBox
    Public WithEvents chkLigados As System.Windows.Forms.CheckBox
    Public WithEvents fmeSituacao As System.Windows.Forms.GroupBox
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
