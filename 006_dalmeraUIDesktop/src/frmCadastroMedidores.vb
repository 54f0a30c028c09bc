' Declares part of a designer-generated Windows Forms form: the designer's component container, a
' public tooltip and two private fields, one Short and one Boolean.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.frmPadrao
Imports Microsoft.VisualBasic.Compatibility
Imports GemBox.Spreadsheet
Imports dalmera.Facade
Imports dalmera.Util
Imports dalmera.Domain
Imports dalmera.SuiteClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

#Region "Código gerado pelo Windows Form Designer "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Being Public, this tooltip can also be reached from code outside the form.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region

    Private vResp As Short
    Private vNew As Boolean

End Class
