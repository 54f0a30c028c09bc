Partial Class frmCadastroConvenios
    Inherits System.Windows.Forms.Form

    Public WithEvents OpConvenio As RadioButton
    Public WithEvents Frame5 As GroupBox
    Public WithEvents cmdExcluir As Button
    Public WithEvents cmdEditar As Button
    Public WithEvents Frame6 As GroupBox
    Public WithEvents cmdNovo As Button
    Public WithEvents labelDependencias As Label
    Public WithEvents Frame4 As Panel
End Class
