Partial Class frmImpFaturas
    Inherits System.Windows.Forms.Form

    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents fmeReferencia As System.Windows.Forms.GroupBox
    Public WithEvents cmdMensagem As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents opbFatura As System.Windows.Forms.RadioButton
    Public WithEvents opbAvulsa As System.Windows.Forms.RadioButton
    Public WithEvents txtNumNf As System.Windows.Forms.TextBox
    Public WithEvents opbFaixa As System.Windows.Forms.RadioButton
    Public WithEvents txtNumNfIni As System.Windows.Forms.TextBox
    Public WithEvents txtNumNfFim As System.Windows.Forms.TextBox
    Public WithEvents lblNumero As System.Windows.Forms.Label
    Public WithEvents lblIni As System.Windows.Forms.Label
    Public WithEvents lblFim As System.Windows.Forms.Label
    Public WithEvents fmeFatura As System.Windows.Forms.GroupBox
    Public WithEvents opbZLC As System.Windows.Forms.RadioButton
    Public WithEvents chkVerificaCriaTempItemFatura As System.Windows.Forms.CheckBox
    Public WithEvents chkOpcional As System.Windows.Forms.CheckBox
    Public WithEvents cmdLocalizaReimpressao As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents dtpAnoMesIni As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpAnoMesFim As System.Windows.Forms.DateTimePicker
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents lblZlc As System.Windows.Forms.Label
    Public WithEvents lblNomeUC As System.Windows.Forms.Label
    Public WithEvents fmeZLC As System.Windows.Forms.GroupBox
    Public WithEvents opbSelecao As System.Windows.Forms.RadioButton
    Public WithEvents cmdSelecionar As System.Windows.Forms.Button
    Public WithEvents lvsVenc As System.Windows.Forms.ListView
    Public WithEvents lvsRota As System.Windows.Forms.ListView
    Public WithEvents lvsTarifas As System.Windows.Forms.ListView
    Public WithEvents fmeSelecao As System.Windows.Forms.GroupBox
    Public WithEvents lsvClasses As System.Windows.Forms.ListView
    Public WithEvents fmeFiltroClasses As System.Windows.Forms.GroupBox
    Public WithEvents fmeTipo As System.Windows.Forms.Panel
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
