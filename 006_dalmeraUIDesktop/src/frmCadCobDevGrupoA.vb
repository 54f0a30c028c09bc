' Designer-generated Windows Forms form that holds a tooltip and private per-instance state
' fields, visible only inside its own assembly.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmCadCobDevGrupoA
    Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Public, so code outside the form can also set tooltip text.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip

    Private iintMesIniPerSeco As Short
    Private iintMesFimPerSeco As Short
    Private iintBanderiaVigente As Short
    Private idteBandeira As Date
    Private ilngUnidId As Integer
    Private ilngConsId As Integer
    Private istrGrupo As String
    Private idblId As Double
End Class
