Partial Class frmLeituraManual
    Inherits System.Windows.Forms.Form

    Public WithEvents lblPerc As System.Windows.Forms.Label
	Public WithEvents FrameGenerico As Microsoft.VisualBasic.Compatibility.VB6.PanelArray
	Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblGenerico As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
End Class
