Partial Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
