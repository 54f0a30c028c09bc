Partial Class frmRelDuplicidadePagto
    Inherits System.Windows.Forms.Form

    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
    Public WithEvents opbDPDevolucao As System.Windows.Forms.RadioButton
    Public WithEvents opbDPEmissao As System.Windows.Forms.RadioButton
    Public WithEvents fmeFiltroDp As System.Windows.Forms.GroupBox
    Public WithEvents txtPagtoManualDevolvido As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualNome As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualValor As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualZLC As System.Windows.Forms.TextBox
    Public WithEvents cmdPagtoManualGrava As System.Windows.Forms.Button
    Public WithEvents cmdPagtoManualNovo As System.Windows.Forms.Button
    Public WithEvents cmdPagtoManualExclui As System.Windows.Forms.Button
    Public WithEvents cmdPagtoManualBusca As System.Windows.Forms.Button
    Public WithEvents txtPagtoManualMesAno As System.Windows.Forms.TextBox
    Public WithEvents txtPagtoManualFatura As System.Windows.Forms.TextBox
    Public WithEvents mfgPagtoManualDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents dtpPagtoManualDevolucao As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents fmeAux As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
