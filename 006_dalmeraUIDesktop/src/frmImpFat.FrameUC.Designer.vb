Partial Class frmImpFat
    Inherits System.Windows.Forms.Form

    Public WithEvents cmdProcZLC As System.Windows.Forms.Button
    Public WithEvents txtUCsol As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblIdentUC As System.Windows.Forms.Label
    Public WithEvents FrameUC As System.Windows.Forms.GroupBox
    Public WithEvents info As System.Windows.Forms.Label
    Public WithEvents imgLogo As System.Windows.Forms.PictureBox
End Class
