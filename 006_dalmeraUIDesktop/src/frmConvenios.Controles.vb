' Holds the control fields, the constructor and the disposal logic for the frmConvenios form,
' along with two pairs of entity and repository objects that each form instance creates for
' itself. The constructor runs the base Form constructor and then calls InitializeComponent. The
' WithEvents fields below hold the form's buttons, labels, text boxes, combo boxes, group boxes
' and tab page. Dispose releases the components container before handing off to the base form.
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports dalmera.BLL

Partial Friend Class frmConvenios
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers run right after MyBase.New and before InitializeComponent, so these
    ''' objects exist before any control does. The two entity fields and the two repository fields
    ''' share types but are separate instances, so state set on one is not seen through the other.
    ''' </summary>
    Dim objAtualizaBancosDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecAtualizaBancosDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' The attribute makes the debugger step over this constructor instead of stopping in it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        ' The base Form constructor has to run before anything else, and VB requires an explicit
        ' MyBase.New to be the first statement.
        MyBase.New()

        'Chamada necessária ao Windows Form Designer.
        InitializeComponent()

    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. On the finalizer path, other managed
        ' objects may already have been finalized, so they are left alone.
        If Disposing Then
            ' The components container can be Nothing when the form owns no designer components,
            ' and this check avoids a NullReferenceException in that case.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs on both the Dispose and finalizer paths so the base form still releases its window
        ' handle and child controls.
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer

    Public WithEvents cmdImprimir As System.Windows.Forms.Button
    ''' <summary>
    ''' WithEvents lets Handles clauses bind event handlers to each field. Assigning another control
    ''' to a field moves those handlers to it, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents _opbSelecao_3 As System.Windows.Forms.RadioButton
    Public WithEvents _opbSelecao_2 As System.Windows.Forms.RadioButton
    Public WithEvents _opbSelecao_1 As System.Windows.Forms.RadioButton
    Public WithEvents _opbSelecao_0 As System.Windows.Forms.RadioButton
    Public WithEvents fmeSelecao As System.Windows.Forms.GroupBox
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents lblSituacao As System.Windows.Forms.Label
    Public WithEvents _lblAux_16 As System.Windows.Forms.Label
    Public WithEvents _lblAux_15 As System.Windows.Forms.Label
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents lblQuadra As System.Windows.Forms.Label
    Public WithEvents lblCep As System.Windows.Forms.Label
    Public WithEvents lblDistrito As System.Windows.Forms.Label
    Public WithEvents lblUf As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents lblIe As System.Windows.Forms.Label
    Public WithEvents lblRg As System.Windows.Forms.Label
    Public WithEvents lblCnj As System.Windows.Forms.Label
    Public WithEvents lblCpf As System.Windows.Forms.Label
    Public WithEvents lblLote As System.Windows.Forms.Label
    Public WithEvents lblComplement As System.Windows.Forms.Label
    Public WithEvents lblNumero As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents lblNomeUC As System.Windows.Forms.Label
    Public WithEvents lblEndereco As System.Windows.Forms.Label
    Public WithEvents lblBairro As System.Windows.Forms.Label
    Public WithEvents lblCidade As System.Windows.Forms.Label
    Public WithEvents fmeIndentificacao As System.Windows.Forms.GroupBox
    Public WithEvents cmdProc As System.Windows.Forms.Button
    Public WithEvents cmdBuscar As System.Windows.Forms.Button
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    ''' <summary>
    ''' optGrupoA and optGrupoB are separate RadioButton fields. Checking one clears the other only
    ''' if both share the same parent container.
    ''' </summary>
    Public WithEvents optGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents optGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _lblAux_0 As System.Windows.Forms.Label
    Public WithEvents fmeFiltro As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Fields ending in _0 and _1 are individual controls, not array elements. Code that handles
    ''' them as a set must refer to each field by name.
    ''' </summary>
    Public WithEvents _txtReferencia_0 As System.Windows.Forms.TextBox
    Public WithEvents _cmbCodigos_0 As System.Windows.Forms.ComboBox
    Public WithEvents _txtValor_0 As System.Windows.Forms.TextBox
    Public WithEvents _lblAuxE_0 As System.Windows.Forms.Label
    Public WithEvents _lblAuxF_0 As System.Windows.Forms.Label
    Public WithEvents _lblAuxD_0 As System.Windows.Forms.Label
    Public WithEvents _lblAuxC_0 As System.Windows.Forms.Label
    Public WithEvents _lblAuxA_0 As System.Windows.Forms.Label
    Public WithEvents _lblAuxB_0 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents _sstConvDivTaxas_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _txtReferencia_1 As System.Windows.Forms.TextBox
    Public WithEvents _txtValor_1 As System.Windows.Forms.TextBox
    Public WithEvents _cmbCodigos_1 As System.Windows.Forms.ComboBox
    Public WithEvents _lblAuxG_1 As System.Windows.Forms.Label
    Public WithEvents _lblAuxE_1 As System.Windows.Forms.Label
    Public WithEvents _lblAuxF_1 As System.Windows.Forms.Label
    Public WithEvents _lblAuxB_1 As System.Windows.Forms.Label

End Class
