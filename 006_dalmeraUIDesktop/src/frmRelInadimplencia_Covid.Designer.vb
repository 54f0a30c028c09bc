Partial Class frmRelInadimplencia_Covid
	Inherits System.Windows.Forms.Form

    Public WithEvents mfgAberto As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _ProgressBar_1 As System.Windows.Forms.ProgressBar
    Public WithEvents _ProgressBar_0 As System.Windows.Forms.ProgressBar
    Public WithEvents lblInfo1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents lblVersao As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblPerc_1 As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents _lblPerc_0 As System.Windows.Forms.Label
    Public WithEvents ProgressBar As Microsoft.VisualBasic.Compatibility.VB6.ProgressBarArray
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblPerc As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
