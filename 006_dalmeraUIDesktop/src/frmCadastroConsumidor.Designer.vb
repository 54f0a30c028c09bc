Friend Partial Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents txtIdLocalVotacao As System.Windows.Forms.TextBox
    Public WithEvents txtDsLocalVotacao As System.Windows.Forms.TextBox
    Public WithEvents cmdPesquisaUnidade As System.Windows.Forms.Button
    Public WithEvents cmdSalvarC As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdPesquisaConsumidor As System.Windows.Forms.Button
    Public WithEvents cmdNovoC As System.Windows.Forms.Button
    Public WithEvents gridUnid As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents txtConsRegC As System.Windows.Forms.TextBox
    Public WithEvents txtNomeC As System.Windows.Forms.TextBox
    Public WithEvents txtMatriculaC As System.Windows.Forms.TextBox
    Public WithEvents txtDtCadastroC As System.Windows.Forms.TextBox
    Public WithEvents txtCpfC As System.Windows.Forms.TextBox
    Public WithEvents cmbEstCivilC As System.Windows.Forms.ComboBox
    Public WithEvents txtConjuge As System.Windows.Forms.TextBox
    Public WithEvents txtProfissaoC As System.Windows.Forms.TextBox
    Public WithEvents txtRgC As System.Windows.Forms.TextBox
    Public WithEvents txtCtpsC As System.Windows.Forms.TextBox
    Public WithEvents txtDtNasctoC As System.Windows.Forms.TextBox
    Public WithEvents txtCgcC As System.Windows.Forms.TextBox
    Public WithEvents txtInscC As System.Windows.Forms.TextBox
    Public WithEvents txtNomeMaeC As System.Windows.Forms.TextBox
    Public WithEvents txtNomePaiC As System.Windows.Forms.TextBox
    Public WithEvents txtTituloEleitorC As System.Windows.Forms.TextBox
    Public WithEvents opbJuridicaC As System.Windows.Forms.RadioButton
    Public WithEvents opbFisicaC As System.Windows.Forms.RadioButton
    Public WithEvents _lblAux_22 As System.Windows.Forms.Label
    Public WithEvents _lblAux_19 As System.Windows.Forms.Label
    Public WithEvents _lblAux_31 As System.Windows.Forms.Label
    Public WithEvents _lblAux_29 As System.Windows.Forms.Label
    Public WithEvents _lblAux_30 As System.Windows.Forms.Label
    Public WithEvents _lblAux_34 As System.Windows.Forms.Label
    Public WithEvents _lblAux_27 As System.Windows.Forms.Label
    Public WithEvents _lblAux_35 As System.Windows.Forms.Label
    Public WithEvents _lblAux_33 As System.Windows.Forms.Label
    Public WithEvents _lblAux_32 As System.Windows.Forms.Label
    Public WithEvents _lblAux_28 As System.Windows.Forms.Label
    Public WithEvents _fmeAuxConsumidor_1 As System.Windows.Forms.GroupBox
    Public WithEvents txtObsCons As System.Windows.Forms.TextBox
    Public WithEvents txtTelefoneC As System.Windows.Forms.TextBox
    Public WithEvents txtDDDTelC As System.Windows.Forms.TextBox
    Public WithEvents txtDDDFaxC As System.Windows.Forms.TextBox
    Public WithEvents txtFaxC As System.Windows.Forms.TextBox
    Public WithEvents txtNumeroC As System.Windows.Forms.TextBox
    Public WithEvents cmdBuscaEndCons As System.Windows.Forms.Button
    Public WithEvents txtDistritoC As System.Windows.Forms.TextBox
    Public WithEvents txtCidadeC As System.Windows.Forms.TextBox
    Public WithEvents txtLoteC As System.Windows.Forms.TextBox
    Public WithEvents txtQuadraC As System.Windows.Forms.TextBox
    Public WithEvents txtEndC As System.Windows.Forms.TextBox
    Public WithEvents txtEmailC As System.Windows.Forms.TextBox
    Public WithEvents txtBairroC As System.Windows.Forms.TextBox
    Public WithEvents txtUfC As System.Windows.Forms.TextBox
    Public WithEvents txtCepC As System.Windows.Forms.TextBox
    Public WithEvents txtComplementC As System.Windows.Forms.TextBox
    Public WithEvents txtCelC As System.Windows.Forms.TextBox
    Public WithEvents txtDDDCelC As System.Windows.Forms.TextBox
    Public WithEvents txtTelContatoC As System.Windows.Forms.TextBox
End Class
