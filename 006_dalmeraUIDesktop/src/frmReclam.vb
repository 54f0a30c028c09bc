Imports System.Math ' diretiva de compilador utilizada para manipular fórmulas matemáticas (Power)
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports System.Runtime.InteropServices 'diretiva do compilador, que converte tipos do .NET para tipos COM
Imports System.Data.SqlClient 'namespace para utilização do SQL
Imports System.Data.OleDb
Imports dalmera.UTIL
Imports dalmera.UTIL.atualizaScripts
Imports dalmera.SuiteClient
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports MimeKit
Imports MimeKit.Text
Imports MailKit
Imports MailKit.Net
Imports MailKit.Net.Smtp
Imports GemBox.Spreadsheet
Imports System.Text.RegularExpressions.Regex
Imports System.Net.IPAddress
Imports System.Security.Permissions
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Security.Cryptography


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmReclam
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Controls declared WithEvents are bound to their Handles clauses through these fields, so
    ''' assigning a new control to one of them moves those handlers to the new instance and detaches
    ''' them from the old one.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtHoraSolicitacao As System.Windows.Forms.TextBox
    Friend WithEvents txtHoraAgenda As System.Windows.Forms.TextBox
    Friend WithEvents txtHoraAcao As System.Windows.Forms.TextBox
    Friend WithEvents chktodasRec As System.Windows.Forms.CheckBox

    Private istrTipoAcao As String
    Private istrTipoLoc As String
    Private ilngUnidId As Integer
    Private ilngConsId As Integer

    Private istrGrupo As String

    'Variáveis que recebem os dados da empresa

    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    ''' <summary>
    ''' A Byte array field starts as Nothing, so code that reads the image before it is loaded has
    ''' to test for Nothing, not only for zero length.
    ''' </summary>
    Dim LImagem() As Byte

    ''' <summary>
    ''' These form references stay Nothing until assigned, so each use has to create the form or
    ''' check for Nothing first.
    ''' </summary>
    Dim ifrmPreencherEnde As frmPreencherEnderecos
    Dim ifrmLocalizaUnidade As frmLocalizaUnidade
    ''' <summary>
    ''' In VB.NET the As clause applies to every name in the list, so all four are DataTable. As
    ''' class-level Dim fields they are Private and start as Nothing.
    ''' </summary>
    Dim dt, dt2, dt3, dt4 As DataTable

End Class
