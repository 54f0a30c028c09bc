' Declares the controls and form-level state of a Windows form, and supplies its constructor and
' disposal. The constructor runs InitializeComponent, and Dispose releases the component container
' before the base form cleans up.
Imports System.Net.Mail
Imports dalmera.BLL.Rotinas
Imports dalmera.BLL.Relatorios
Imports dalmera.ENTIDADE.enumeradores

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and each field stays Nothing until
    ''' it is assigned.
    ''' </summary>
    Friend WithEvents grbzlc As System.Windows.Forms.GroupBox
    Friend WithEvents grbRota As System.Windows.Forms.GroupBox
    Friend WithEvents chkZLC As System.Windows.Forms.CheckBox
    Friend WithEvents chktodos As System.Windows.Forms.CheckBox
    Friend WithEvents chktodasrotas As System.Windows.Forms.CheckBox
    Friend WithEvents chkref As System.Windows.Forms.CheckBox
    Friend WithEvents pnlinformacao As System.Windows.Forms.Panel
    Friend WithEvents grbInformacao As System.Windows.Forms.GroupBox
    Friend WithEvents cmdfecharinfo As System.Windows.Forms.Button
    Friend WithEvents lblerro As System.Windows.Forms.Label
    Friend WithEvents lstinfo As System.Windows.Forms.ListView
    Friend WithEvents chkImprimirFaturaBoleto As System.Windows.Forms.CheckBox
    Friend WithEvents chkemFaturamento As System.Windows.Forms.CheckBox

    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    ''' <summary>
    ''' Each form instance creates its own entity and repository objects, and they are built before
    ''' the constructor body runs.
    ''' </summary>
    Dim objABD As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repABD As New BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecABD As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repExecABD As New BLL.Repositorio.repositorioAtualizaBancoDados

    Dim bListaCarregada As Boolean
    Dim istrTabela As String
    Dim istrGrupo As String

    Dim sCaminhoAnexo As String
    ''' <summary>
    ''' An upper bound of 30 gives 31 slots, indexed 0 through 30.
    ''' </summary>
    Dim sTratamentoErro(30) As String
    Dim sErroEnvio As Boolean

    Dim ifrmimpFaturas As frmImpFaturas

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' AndAlso skips the call when components is Nothing, and the container is released
            ' only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this runs in Finally, the base form still cleans up if components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
