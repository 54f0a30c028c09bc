Partial Friend Class frmCadCobDevGrupoA
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If (Not components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents txtTar_N_Con_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_N_Ban_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_N_Dem_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_N_Rea_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_N_Con_F As System.Windows.Forms.TextBox
    Public WithEvents txtTar_N_Ban_F As System.Windows.Forms.TextBox
    Public WithEvents txtTar_N_Dem_F As System.Windows.Forms.TextBox
    Public WithEvents txtTar_N_Rea_F As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_45 As System.Windows.Forms.Label
    Public WithEvents _lblAux_44 As System.Windows.Forms.Label
    Public WithEvents _lblAux_43 As System.Windows.Forms.Label
    Public WithEvents _lblAux_42 As System.Windows.Forms.Label
    Public WithEvents _lblAux_41 As System.Windows.Forms.Label
    Public WithEvents _lblAux_40 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_6 As System.Windows.Forms.GroupBox
    Public WithEvents txtTa As System.Windows.Forms.TextBox
    Public WithEvents txtMesAnoFat As System.Windows.Forms.TextBox
    Public WithEvents cmdLocalizaFatura As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Public WithEvents cmdSalvar As System.Windows.Forms.Button
    Public WithEvents txtNome As System.Windows.Forms.TextBox
    Public WithEvents txtMesAno As System.Windows.Forms.TextBox
    Public WithEvents txtNumNf As System.Windows.Forms.TextBox
    Public WithEvents txtZona As System.Windows.Forms.TextBox
    Public WithEvents txtLivro As System.Windows.Forms.TextBox
    Public WithEvents txtConta As System.Windows.Forms.TextBox
    Public WithEvents txtQtd_Rea_F As System.Windows.Forms.TextBox
    Public WithEvents txtQtd_Dem_F As System.Windows.Forms.TextBox
    Public WithEvents txtQtd_Con_F As System.Windows.Forms.TextBox
    Public WithEvents txtQtd_Rea_P As System.Windows.Forms.TextBox
    Public WithEvents txtQtd_Dem_P As System.Windows.Forms.TextBox
    Public WithEvents txtQtd_Con_P As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_8 As System.Windows.Forms.Label
    Public WithEvents _lblAux_7 As System.Windows.Forms.Label
    Public WithEvents _lblAux_5 As System.Windows.Forms.Label
    Public WithEvents _lblAux_2 As System.Windows.Forms.Label
    Public WithEvents _lblAux_1 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_1 As System.Windows.Forms.GroupBox
    Public WithEvents txtTar_Liv_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Liv_FP As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Rea_F As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Dem_F As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Ban_F As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Con_F As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Rea_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Dem_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Ban_P As System.Windows.Forms.TextBox
    Public WithEvents txtTar_Con_P As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_46 As System.Windows.Forms.Label
    Public WithEvents _lblAux_15 As System.Windows.Forms.Label
    Public WithEvents _lblAux_14 As System.Windows.Forms.Label
    Public WithEvents _lblAux_11 As System.Windows.Forms.Label
    Public WithEvents _lblAux_10 As System.Windows.Forms.Label
    Public WithEvents _lblAux_9 As System.Windows.Forms.Label
    Public WithEvents _lblAux_6 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_0 As System.Windows.Forms.GroupBox
    Public WithEvents txtVlr_Con_P As System.Windows.Forms.TextBox
    Public WithEvents txtVlr_Ban_P As System.Windows.Forms.TextBox
    Public WithEvents txtVlr_Dem_P As System.Windows.Forms.TextBox
    Public WithEvents txtVlr_Rea_P As System.Windows.Forms.TextBox
    Public WithEvents txtVlr_Con_F As System.Windows.Forms.TextBox
    Public WithEvents txtVlr_Ban_F As System.Windows.Forms.TextBox
    Public WithEvents txtVlr_Dem_F As System.Windows.Forms.TextBox
    Public WithEvents txtVlr_Rea_F As System.Windows.Forms.TextBox
    Public WithEvents _lblAux_21 As System.Windows.Forms.Label
    Public WithEvents _lblAux_20 As System.Windows.Forms.Label
    Public WithEvents _lblAux_19 As System.Windows.Forms.Label
    Public WithEvents _lblAux_18 As System.Windows.Forms.Label
    Public WithEvents _lblAux_17 As System.Windows.Forms.Label
    Public WithEvents _lblAux_16 As System.Windows.Forms.Label
    Public WithEvents _fmeAux_2 As System.Windows.Forms.GroupBox
End Class
