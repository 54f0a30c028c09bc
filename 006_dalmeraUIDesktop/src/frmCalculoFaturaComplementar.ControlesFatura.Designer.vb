Partial Class frmCalculoFaturaComplementar
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents mfgGradeItensFaturados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents txtGrupo As TextBox
    Public WithEvents txtNome As TextBox
    Public WithEvents txtTA As TextBox
    Public WithEvents txtZona As TextBox
    Public WithEvents txtLivro As TextBox
    Public WithEvents txtConta As TextBox
    Public WithEvents txtMesAno As TextBox
    Public WithEvents opbGrupoA As RadioButton
    Public WithEvents opbGrupoB As RadioButton
    Public WithEvents txtRota As TextBox
    Public WithEvents txtSituacao As TextBox
    Public WithEvents txtNrFatComp As TextBox
    Public WithEvents cmdLocalizarFaturaComplementar As Button
    Public WithEvents txtNumNf As TextBox
    Public WithEvents _lblAux_1 As Label
    Public WithEvents _lblAux_0 As Label
    Public WithEvents _lblAux_33 As Label
    Public WithEvents _lblAux_32 As Label
    Public WithEvents _lblAux_49 As Label
    Public WithEvents _fmeAux_0 As GroupBox
    Public WithEvents mfgGradeComplementaresItens As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents cmdGravaDados As Button
    Public WithEvents cmdFechar As Button
    Public WithEvents cmdGravarFatura As Button
    Public WithEvents cmdImpFaturas As Button
    Public WithEvents mfgGradeComplementaresDados As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents _fmeAux_6 As GroupBox
    Public WithEvents txtId_Fatura_Complementar_Dados As TextBox
    Public WithEvents txtMesAnoRef As TextBox
    Public WithEvents txtDt_Faturamento As TextBox
    Public WithEvents txtDt_Leit_Atual As TextBox
    Public WithEvents txtDt_Leit_Anterior As TextBox
    Public WithEvents txtDt_Vencto As TextBox
    Public WithEvents txtDt_Apresenta As TextBox
    Public WithEvents txtDt_Prox_Leit As TextBox
    Public WithEvents _lblAux_60 As Label
    Public WithEvents _lblAux_23 As Label
    Public WithEvents _lblAux_2 As Label
    Public WithEvents _lblAux_4 As Label
    Public WithEvents _lblAux_5 As Label
    Public WithEvents _lblAux_6 As Label
    Public WithEvents _lblAux_3 As Label
    Public WithEvents _lblAux_7 As Label
    Public WithEvents _fmeAux_1 As GroupBox
    Public WithEvents _sstItens_TabPage0 As TabPage
    Public WithEvents _sstItens_TabPage1 As TabPage
    Public WithEvents _sstItens_TabPage2 As TabPage
    Public WithEvents txtTabCod_IdBaseIcms1 As TextBox
    Public WithEvents txtTabCod_IdBasePis As TextBox
    Public WithEvents txtTabCod_IdBaseCofins As TextBox
    Public WithEvents txtVlrBaseIcms1_Nova As TextBox
    Public WithEvents txtVlrBasePis_Nova As TextBox
    Public WithEvents txtVlrBaseCofins_Nova As TextBox
    Public WithEvents txtVlrBaseIcms1_Anterior As TextBox
    Public WithEvents txtVlrBasePis_Anterior As TextBox
    Public WithEvents txtVlrBaseCofins_Anterior As TextBox
    Public WithEvents txtVlrBaseIcms1 As TextBox
    Public WithEvents txtVlrBasePis As TextBox
    Public WithEvents txtVlrBaseCofins As TextBox
    Public WithEvents txtTabCod_IdBaseIcms2 As TextBox
    Public WithEvents txtVlrBaseIcms2_Nova As TextBox
    Public WithEvents txtVlrBaseIcms2_Anterior As TextBox
    Public WithEvents txtVlrBaseIcms2 As TextBox
    Public WithEvents _lblAux_8 As Label
    Public WithEvents _lblAux_9 As Label
    Public WithEvents _lblAux_10 As Label
    Public WithEvents _lblAux_14 As Label
    Public WithEvents _lblAux_15 As Label
    Public WithEvents _lblAux_16 As Label
    Public WithEvents _lblAux_17 As Label
    Public WithEvents _lblAux_18 As Label
    Public WithEvents _lblAux_19 As Label
    Public WithEvents _lblAux_20 As Label
    Public WithEvents _lblAux_21 As Label
    Public WithEvents _lblAux_22 As Label
End Class
