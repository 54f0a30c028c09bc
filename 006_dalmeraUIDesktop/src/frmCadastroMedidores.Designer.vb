Partial Friend Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        'This call is required by the designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdFecharHistorico As Button
    Public WithEvents fmeHistorico As GroupBox
    Public WithEvents cmdHistorico As Button
    Public WithEvents cmdLocalizarRamal As Button
    Public WithEvents txtIdRamal As TextBox
    Public WithEvents txtUcGrupo As TextBox
    Public WithEvents txtLacreU As TextBox
    Public WithEvents txtUcFaseLigacao As TextBox
    Public WithEvents txtUcConstKVArhP As TextBox
    Public WithEvents txtUcConstKVArhFP As TextBox
    Public WithEvents txtUcConstKWFP As TextBox
    Public WithEvents txtUcConstKWhFP As TextBox
    Public WithEvents txtUcConstKWhP As TextBox
    Public WithEvents txtUcConstKWP As TextBox
    Public WithEvents txtUcConstKVArh As TextBox
    Public WithEvents txtUcConstKW As TextBox
    Public WithEvents txtUcConstKWh As TextBox
    Public WithEvents txtUcNome As TextBox
    Public WithEvents txtUcTrafo As TextBox
    Public WithEvents txtDescrClasse As TextBox
    Public WithEvents txtClasse As TextBox
    Public WithEvents txtLogNum As TextBox
    Public WithEvents txtLogEnd As TextBox
    Public WithEvents txtLogCom As TextBox
    Public WithEvents txtLogQua As TextBox
    Public WithEvents txtLogLot As TextBox
    Public WithEvents txtLogCid As TextBox
    Public WithEvents txtLogDis As TextBox
    Public WithEvents txtLogUf As TextBox
    Public WithEvents txtLogCep As TextBox
    Public WithEvents txtLogBai As TextBox
    Public WithEvents txtUcZona As TextBox
    Public WithEvents txtUcLivro As TextBox
    Public WithEvents txtUcConta As TextBox
    Public WithEvents txtUcRota As TextBox
    Public WithEvents _lblAux_46 As Label
    Public WithEvents _lblAux_45 As Label
    Public WithEvents _lblAux_44 As Label
    Public WithEvents _lblAux_43 As Label
    Public WithEvents _lblAux_42 As Label
    Public WithEvents _lblAux_41 As Label
    Public WithEvents _lblAux_40 As Label
    Public WithEvents _lblAux_39 As Label
    Public WithEvents _lblAux_38 As Label
    Public WithEvents _lblAux_37 As Label
    Public WithEvents _lblAux_36 As Label
    Public WithEvents _lblAux_35 As Label
    Public WithEvents _lblAux_34 As Label
    Public WithEvents _lblAux_33 As Label
    Public WithEvents _lblAux_32 As Label
    Public WithEvents _lblAux_31 As Label
    Public WithEvents _lblAux_30 As Label
    Public WithEvents _lblAux_29 As Label
    Public WithEvents _lblAux_28 As Label
    Public WithEvents _lblAux_27 As Label
    Public WithEvents _lblAux_26 As Label
    Public WithEvents _lblAux_25 As Label
    Public WithEvents _lblAux_24 As Label
    Public WithEvents _fmeAux_3 As GroupBox
    Public WithEvents cmdImprimir As Button
    Public WithEvents cmdNovo As Button
    Public WithEvents cmdExcluir As Button
    Public WithEvents cmdLocalizar As Button
    Public WithEvents cmdFechar As Button
    Public WithEvents cmdSalvar As Button
    Public WithEvents cmdLocalizarSituacao As Button
    Public WithEvents txtIdSituacao As TextBox
    Public WithEvents txtDsSituacao As TextBox
    Public WithEvents cmdLocalizarDisjuntor As Button
End Class
