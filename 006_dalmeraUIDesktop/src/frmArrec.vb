' Declares the designer-managed controls of a Windows form (two radio buttons, a text box with its
' label, a table layout panel and a tooltip) and its form-level fields. Because the controls are
' WithEvents, event handlers can attach to them with Handles clauses.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports ErrorManager
Imports GemBox.Spreadsheet


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents optGrupoA As System.Windows.Forms.RadioButton
    Friend WithEvents optGrupoB As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtSGD As System.Windows.Forms.TextBox
    Friend WithEvents lblSGD As System.Windows.Forms.Label

   ''' <summary>
   ''' Both fields are Integer whatever their prefix says, so they hold 32-bit values and start at
   ''' zero.
   ''' </summary>
   Dim ilngLimite As Integer
   Dim ilngQtdeReg As Integer


   Dim istrModCoEnd As String
   ''' <summary>
   ''' The one As clause makes all three names String.
   ''' </summary>
   Dim istrEndCodC, istrEndCodUC, istrEndCodEn As String
   Dim istrGrupo As String
   Dim ilngUnidId, ilngConsId As Integer
   Dim istrCabec, istrTamCl, istrSubCb As String
   Dim istrIsRural, istrLocaliza As String

   ''' <summary>
   ''' These references to other forms stay Nothing until code assigns them, since no instance is
   ''' created here.
   ''' </summary>
   Dim ifrmLocalizaUnidade As frmLocalizaUnidade
   Dim ifrmCargaInstalada As frmCargaInstalada
   Dim ifrmPreencherEnde As frmPreencherEnderecos

   Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa As String
   Dim sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, sNomeRelatorio As String
   Dim dt, dt1, dt2, dt3, dt4, dt5, dt6, dt7 As DataTable

   Private Limagem() As Byte

   Dim ifrmCadNis As frmCadNis
   Dim ifrmReclam As frmReclam

End Class
