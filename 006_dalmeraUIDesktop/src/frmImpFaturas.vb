' Declares the check boxes, radio buttons, group boxes, date picker and combo box of a Windows
' Forms form, along with public and private fields that other parts of this partial class, or
' callers, can read and set. The constructor runs InitializeComponent. Dispose frees the
' components container only when Disposing is True, then always calls the base form's Dispose.
Imports Newtonsoft.Json

Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.Desktop.util
Imports dalmera.ENTIDADE

Imports MimeKit

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImpFaturas
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers declared with Handles clauses attach to these controls' events.
    ''' </summary>
    Public WithEvents chkSomenteMGDistribuida As System.Windows.Forms.CheckBox
    Public WithEvents chkSomenteMicroGeracao As System.Windows.Forms.CheckBox
    Public WithEvents chkMsgTarAjuste As System.Windows.Forms.CheckBox
    Public WithEvents chkFatComplementar As System.Windows.Forms.CheckBox
    Public WithEvents chkFrenteVerso As System.Windows.Forms.CheckBox
    Public WithEvents chkNew As System.Windows.Forms.CheckBox
    Public WithEvents chkQuitacaoDebito As System.Windows.Forms.CheckBox
    Public WithEvents chkVerso As System.Windows.Forms.CheckBox
    Public WithEvents chkNfTrans As System.Windows.Forms.CheckBox
    Public WithEvents fmeAux As System.Windows.Forms.GroupBox
    Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents fmeGrupo As System.Windows.Forms.GroupBox
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbFilterEndereco As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkajuste As System.Windows.Forms.CheckBox
    Friend WithEvents chkFaturaMobile As System.Windows.Forms.CheckBox

    Public vResp As Short
    Public istrTabela As String

    Private istrGrupo As String

    Public strForm As String

    Public sCaminhoPDF As String

    Public strUsuarioGeradorFatura As String
    ''' <summary>
    ''' Starts as True for every new form, so it stays True unless something clears it.
    ''' </summary>
    Public enviar_email As Boolean = True
    Private numNF_MelreLia As String
    Private grp_MelreLia As String
    Private mesAno_MelreLia As String
    Private email_MelreLia As String
    Private microGeracao_MelreLia As String
    Private microGeracaoDistribuida_MelreLia As String


    ''' <summary>
    ''' Created once for each form instance, when its fields are initialized.
    ''' </summary>
    Dim entidade_bd As New entidadeAtualizaBancoDados

    Dim repo_bd As New repositorioAtualizaBancoDados

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' The container can be Nothing, so this check avoids a null reference.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' This runs whether or not Disposing is True, so the base form always gets to release its
        ' own resources.
        MyBase.Dispose(Disposing)
    End Sub

End Class
