Partial Class frmReclam
	Inherits System.Windows.Forms.Form

	Private objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados()
	Private repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados()
	Private objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados()
	Private repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados()

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If components IsNot Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Public WithEvents cmdFecharBusca As System.Windows.Forms.Button
    Public WithEvents mfgDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents opbFiltroAbertas As System.Windows.Forms.RadioButton
    Public WithEvents opbFiltroEncerradas As System.Windows.Forms.RadioButton
    Public WithEvents opbFiltroTodas As System.Windows.Forms.RadioButton
    Public WithEvents opbFiltroCanceladas As System.Windows.Forms.RadioButton
	Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
	Public WithEvents _chkAux_7 As System.Windows.Forms.CheckBox
	Public WithEvents _chkAux_6 As System.Windows.Forms.CheckBox
	Public WithEvents _chkAux_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkAux_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkAux_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkAux_0 As System.Windows.Forms.CheckBox
	Public WithEvents cmdFiltroBuscaZLC As System.Windows.Forms.Button
    Public WithEvents cmdFiltrar As System.Windows.Forms.Button
    Public WithEvents cmbFiltroPriori As System.Windows.Forms.ComboBox
    Public WithEvents cmbFiltroSolicit As System.Windows.Forms.ComboBox
    Public WithEvents cmbFiltroRegiao As System.Windows.Forms.ComboBox
    Public WithEvents txtFiltroCod As System.Windows.Forms.TextBox
    Public WithEvents txtFiltroNomeSol As System.Windows.Forms.TextBox
    Public WithEvents txtFiltroZona As System.Windows.Forms.TextBox
    Public WithEvents txtFiltroLivro As System.Windows.Forms.TextBox
    Public WithEvents txtFiltroConta As System.Windows.Forms.TextBox
    Public WithEvents _chkAux_8 As System.Windows.Forms.CheckBox
    Public WithEvents txtFiltroProtocolo As System.Windows.Forms.TextBox
    Public WithEvents _chkAux_3 As System.Windows.Forms.CheckBox
    Public WithEvents _chkAux_2 As System.Windows.Forms.CheckBox
    Public WithEvents lvsFiltroTipoReclam As System.Windows.Forms.ListView
    Public WithEvents dtpFiltroIni As System.Windows.Forms.DateTimePicker
    Public WithEvents dtpFiltroFim As System.Windows.Forms.DateTimePicker
	Public WithEvents lblGrupo As System.Windows.Forms.Label
	Public WithEvents lblUnidId As System.Windows.Forms.Label
	Public WithEvents _lblAux_36 As System.Windows.Forms.Label
	Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
	Public WithEvents lblInfo As System.Windows.Forms.Label
	Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents fmeLocalizar As System.Windows.Forms.GroupBox
    Public WithEvents txtNomeSol As System.Windows.Forms.TextBox
    Public WithEvents txtCod As System.Windows.Forms.TextBox
	Public WithEvents cmdListar As System.Windows.Forms.Button
    Public WithEvents cmdLocReclamacao As System.Windows.Forms.Button
    Public WithEvents txtProtocolo As System.Windows.Forms.TextBox
    Public WithEvents cmdEstornar As System.Windows.Forms.Button
    Public WithEvents txtSituacao As System.Windows.Forms.TextBox
    Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents fmeGrupo As System.Windows.Forms.Panel
    Public WithEvents txtRota As System.Windows.Forms.TextBox
    Public WithEvents chkAvulso As System.Windows.Forms.CheckBox
    Public WithEvents cmdLocZlc As System.Windows.Forms.Button
    Public WithEvents txtTelefone As System.Windows.Forms.TextBox
    Public WithEvents txtDdd As System.Windows.Forms.TextBox
    Public WithEvents txtBairro As System.Windows.Forms.TextBox
    Public WithEvents txtCep As System.Windows.Forms.TextBox
    Public WithEvents txtUf As System.Windows.Forms.TextBox
    Public WithEvents txtDistrito As System.Windows.Forms.TextBox
    Public WithEvents txtCidade As System.Windows.Forms.TextBox
    Public WithEvents txtLote As System.Windows.Forms.TextBox
    Public WithEvents txtQuadra As System.Windows.Forms.TextBox
    Public WithEvents txtComplement As System.Windows.Forms.TextBox
    Public WithEvents txtNumero As System.Windows.Forms.TextBox
End Class
