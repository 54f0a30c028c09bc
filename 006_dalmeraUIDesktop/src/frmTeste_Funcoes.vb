' Declares the controls and private state of a Windows Forms test form, and gives it a Dispose
' override that releases the designer's component container before the base form cleans itself up.
' Each control is a WithEvents field, so event handlers can be bound to it with Handles clauses.
' The trailing private fields hold report and company text plus a byte array for sharing between
' the form's methods.
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTeste_Funcoes
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form cleanup still runs even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone; the Nothing check covers a form with no designer components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call runs on both the explicit-dispose path and the finalizer path, with
            ' the same flag passed through.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents, assigning a new control to one of these fields moves every
    ''' Handles-bound handler to the new instance and detaches the old one.
    ''' </summary>
    Friend WithEvents btnSalvaLogoBanco As Button
    Friend WithEvents txtIdBanco As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents logoBanco As PictureBox
    Friend WithEvents Ofd_Imagens As OpenFileDialog
    Friend WithEvents btnReavisos As Button
    Friend WithEvents CachedrptFatura_Demonstrativo_Tributos1 As CachedrptFatura_Demonstrativo_Tributos
    Friend WithEvents btnTarifaSocial As Button
    Friend WithEvents grpLogoBanco As GroupBox
    Friend WithEvents grpImportarTarifaSocial As GroupBox
    Friend WithEvents grpGerarReavisoManual As GroupBox
    Friend WithEvents grpCalculaVencimentoFaturas As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents dtpVencimentoReal As DateTimePicker
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents dtpDataApresentacao As DateTimePicker
    Friend WithEvents dtpDataVencimentoPP As DateTimePicker
    Friend WithEvents dtpDataVencimentoNormal As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents btnCalcularVencimento As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txtIdentificacaoConsumidor As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents lblRemetente As Label
    Friend WithEvents lblDestinatario As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents btnEmailTeste As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btnAtualizarCodigoBarras As Button
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Button2 As Button
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents Button3 As Button
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents btnImprimirNF3e As Button
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents btnGerarScript As Button
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents btnArrecadacaoAntigo As Button
    Friend WithEvents grpAtualizarBoleto As GroupBox
    Friend WithEvents btnAtualizarBoleto As Button
    Friend WithEvents GroupBox9 As GroupBox
    Friend WithEvents btnBaixarNF3e As Button
    Friend WithEvents GroupBox10 As GroupBox
    Friend WithEvents Button4 As Button
    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents Button5 As Button

    ''' <summary>
    ''' None of these fields has an initializer, so each one is Nothing until some method assigns
    ''' it, and readers must allow for that.
    ''' </summary>
    Private sNomeRelatorio As String
    ''' <summary>
    ''' Holds raw bytes as an array; it stays Nothing until a method fills it.
    ''' </summary>
    Private Limagem As Byte()
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String

End Class
