Partial Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Public WithEvents txtFmKwhP As System.Windows.Forms.TextBox
    Public WithEvents txtFmKwP As System.Windows.Forms.TextBox
    Public WithEvents txtFmKwhFP As System.Windows.Forms.TextBox
    Public WithEvents txtFmKwFP As System.Windows.Forms.TextBox
    Public WithEvents txtFmKvarhP As System.Windows.Forms.TextBox
    Public WithEvents txtFmKvarhFP As System.Windows.Forms.TextBox
    Public WithEvents txtPerdas As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_23 As System.Windows.Forms.Label
    Public WithEvents _lblAux_40 As System.Windows.Forms.Label
    Public WithEvents _lblAux_41 As System.Windows.Forms.Label
    Public WithEvents _lblAux_42 As System.Windows.Forms.Label
    Public WithEvents _lblAux_43 As System.Windows.Forms.Label
    Public WithEvents _lblAux_44 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_11 As System.Windows.Forms.GroupBox
    Public WithEvents txtDt_Prox_Leit As System.Windows.Forms.TextBox
    Public WithEvents txtDt_Apresenta As System.Windows.Forms.TextBox
    Public WithEvents txtDt_Vencto As System.Windows.Forms.TextBox
    Public WithEvents txtDt_Leit_Anterior As System.Windows.Forms.TextBox
    Public WithEvents txtDt_Leit_Atual As System.Windows.Forms.TextBox
    Public WithEvents txtDt_Faturamento As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_3 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_4 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdPercLivres As System.Windows.Forms.Button
    Public WithEvents cmdPrecoMedio As System.Windows.Forms.Button
    Public WithEvents cmdCobDev As System.Windows.Forms.Button
    Public WithEvents cmdImpFaturas As System.Windows.Forms.Button
    Public WithEvents grid_fatura As AxMSFlexGridLib.AxMSFlexGrid
    Public WithEvents lblTotalLiq As System.Windows.Forms.Label
    Public WithEvents lblTotal As System.Windows.Forms.Label
    Public WithEvents _lblAux_39 As System.Windows.Forms.Label
    Public WithEvents _lblAux_38 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_7 As System.Windows.Forms.GroupBox
    Public WithEvents txtLeit_Kvarh As System.Windows.Forms.TextBox
    Public WithEvents txtLeit_Demanda As System.Windows.Forms.TextBox
    Public WithEvents txtLeit_Consumo As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Public WithEvents _sstLeituras_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txt_Auto_Deficit_Dem_HI As System.Windows.Forms.TextBox
    Public WithEvents txt_Auto_Deficit_Dem As System.Windows.Forms.TextBox
    Public WithEvents txt_Auto_Dem_Supl As System.Windows.Forms.TextBox
    Public WithEvents txt_Auto_Consumo As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents _lblAux_13 As System.Windows.Forms.Label
    Public WithEvents _lblAux_12 As System.Windows.Forms.Label
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_4 As System.Windows.Forms.GroupBox
    Public WithEvents _sstLeituras_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents txtReverso_Residuo_p As System.Windows.Forms.TextBox
End Class
