' Declares the controls and form-level fields of a Windows Forms form: five ActiveX flex grids,
' date pickers and total text boxes paired with three of the grids by name, and fields for company
' details, an image byte buffer, counters, ids and four data tables.
Imports Microsoft.VisualBasic.Compatibility

Imports System.Data.SqlClient
Imports dalmera.BLL.Repositorio
Imports MimeKit
Imports MailKit.Security
Imports MailKit.Net.Smtp
Imports System.Data.OleDb
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports dalmera.Facade
Imports dalmera.BLL


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmConvenios
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Being WithEvents, any handler declared with Handles on this field follows whatever grid is
    ''' assigned to it, so replacing the control object also moves its event wiring.
    ''' </summary>
    Friend WithEvents msfConv As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents msfDiv As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents msftax As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents dtConvFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtConvIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDivFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDivIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtTaxFim As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtTaxIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtVlrTotalConv As System.Windows.Forms.TextBox
    Friend WithEvents txtVlrTotalDiv As System.Windows.Forms.TextBox
    Friend WithEvents txtVlrTotalTax As System.Windows.Forms.TextBox
    Friend WithEvents cmdIns As System.Windows.Forms.Button
    Friend WithEvents BarcodeXML1 As BarcodeLib.BarcodeXML
    Friend WithEvents _sstConvDivTaxas_TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents msfMultJur As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents _fmeAux_3 As System.Windows.Forms.GroupBox
    Friend WithEvents msfParc As AxMSFlexGridLib.AxMSFlexGrid
    Friend WithEvents txtP As System.Windows.Forms.TextBox
    Friend WithEvents txtR As System.Windows.Forms.TextBox
    Friend WithEvents txtDR As System.Windows.Forms.TextBox
    Friend WithEvents txtDC As System.Windows.Forms.TextBox
    Friend WithEvents txtNP As System.Windows.Forms.TextBox
    Friend WithEvents txtAMF As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Public, so code outside the class can set or read these strings; like every String field
    ''' here, they start as Nothing until assigned.
    ''' </summary>
    Public unid As String
    Public sMotivo As String

    Dim istrGrupo As String
    Dim ilngQtdCov As Integer
    Dim ilngQtdDiv As Integer
    Dim ilngQtdTax As Integer
    ' The grids' cells as BuscaDados left them (TextoGrades), compared on closing.
    Dim istrGrades As String
    Dim ilngConsId As Integer
    Dim ilngUnidId As Integer
    ''' <summary>
    ''' The array starts as Nothing, so reading its length before it is assigned throws.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    ''' <summary>
    ''' Starts as False until some code sets it.
    ''' </summary>
    Dim lblnGravou As Boolean
    ''' <summary>
    ''' In Visual Basic .NET the As clause applies to every name in the list, so all four are
    ''' DataTable, and each is Nothing until assigned.
    ''' </summary>
    Dim dt, dt2, dt3, dt4 As DataTable

End Class
