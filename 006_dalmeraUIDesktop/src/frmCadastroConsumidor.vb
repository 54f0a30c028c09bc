' Declares the controls and private per-form state fields of a designer-generated Windows Forms
' form; nothing here runs logic, and each field starts at its type's default (Nothing, False or
' 0).
Imports System.ComponentModel
Imports dalmera.moduleGlobal

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    'Requisitado pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets event handlers attach to this control through Handles clauses.
    ''' </summary>
    Friend WithEvents chkenvioemail As System.Windows.Forms.CheckBox
    Friend WithEvents cmbf600 As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Class-level Dim fields are Private to this form and stay Nothing until assigned.
    ''' </summary>
    Dim vZona As String
    Dim vLivro As String
    Dim vConta As String
    Dim vGrupo As String
    Dim vModConsEnd As String
    Dim vLocaliza As String
    Dim vEndCodC As String
    Dim vEndCodUC As String
    Dim vEndCodEn As String
    ''' <summary>
    ''' Short holds -32768 to 32767, so assigning a larger count overflows.
    ''' </summary>
    Dim vQtdUnid As Short
    Dim vUnidade As Boolean
    Dim vPerCmdNovoC As Boolean
    Dim vPerCmdSalvarC As Boolean

    Dim vPerCmdNovoU As Boolean
    Dim vPerCmdSalvarU As Boolean
    Dim vPerCmdExcluirU As Boolean
    Dim vPerTabUnidHist As Boolean
    Dim vUsuarioConsumidorCriarNovo As Boolean
    Dim vUsuarioUnidadeConsumidoraCriarNovo As Boolean
    Dim vUsuarioUnidadeConsumidoraExcluir As Boolean
    Dim vUsuarioConsumidorSalvar As Boolean
    Dim vUsuarioAtendimentoComercialSalvar As Boolean
    Dim vUsuarioUnidadeConsumidoraSalvar As Boolean
    Dim vUsuarioUnidadeConsumidoraHistorico As Boolean

    Dim smodoAlteracao As String

    Dim vCamposParametros As lanranoCadConsumidorCamposParametros
    Dim vCamposLeiturasGrupoB As lanranoCadConsumidorCamposLeituras
    Dim vCamposLeiturasGrupoA As lanranoCadConsumidorCamposLeituras

    Dim vResp As Short
    Dim vNew As Boolean
End Class
