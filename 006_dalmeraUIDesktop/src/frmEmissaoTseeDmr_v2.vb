' Declares the disposal logic and the controls and state fields for a Windows Forms form. Controls
' declared WithEvents can have their events handled by Handles clauses on this class.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmEmissaoTseeDmr_v2
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, so managed components are released
        ' only then and never from the finalizer.
        If Disposing Then
            ' The container can be Nothing when no components were added to it.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths so the form's own resources are always released.
        MyBase.Dispose(Disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared without WithEvents, so this dialog's events cannot be handled with Handles clauses.
    ''' </summary>
    Public dialArqOpen As OpenFileDialog
    Public WithEvents lblAux As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Friend WithEvents fbdTsee As FolderBrowserDialog
    Friend WithEvents panelHeader As FlowLayoutPanel
    Friend WithEvents pbxHeader As PictureBox
    Friend WithEvents lblHeader As Label
    Friend WithEvents group_principal As RoundRectGroupBox
    Friend WithEvents tlpPrincipal As TableLayoutPanel
    Friend WithEvents tlpPrimeiraLinha As TableLayoutPanel
    Friend WithEvents grpMesAno As GroupBox
    Friend WithEvents grpTipoArquivo As GroupBox
    Friend WithEvents grpArquivo As GroupBox
    Friend WithEvents tlpUltimaLinha As TableLayoutPanel
    Friend WithEvents lblBeneficio As Label
    Friend WithEvents tlpBarraProgresso As TableLayoutPanel
    ''' <summary>
    ''' WithEvents lets this worker's DoWork and RunWorkerCompleted events be bound with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents bgGeraArquivo As System.ComponentModel.BackgroundWorker
    Friend WithEvents chkConsumidor0 As CheckBox
    Friend WithEvents chkMensalAnual As CheckBox

    Private istrNmArq As String
    Private idteBase As Date
    Dim start_Location As Point
    Dim botaonPressionado As Object
    Dim faturasSemCodigoBeneficio As DataTable
    Dim exception As Exception
    Dim nome_pasta As String
    Dim UltimoDiaDoMesCorrente As String
    Dim UltimoDiaDoMesAnterior As String

    Dim ReferenciaAnterior As System.DateTime
End Class
