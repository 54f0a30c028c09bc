' Designer-side part of a Windows Forms form that creates and releases its component container and
' declares form-level state: paired entity and repository objects, several DataTables, Excel
' interop handles, text and flag fields, and a report DataSet, none of which is used in the code
' shown here.
Imports System
Imports AxMSFlexGridLib.AxMSFlexGrid
Imports dalmera.DAL.Relatorios
Imports dalmera.FACADE
Imports dalmera.UTIL.Uteis
Imports dalmera.UTIL.Arquivo
Imports dalmera.UTIL.txt


Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

    'O formulário substitui o Dispose para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' Owned components are released only on explicit disposal and only if the container
            ' was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These field initializers run on every construction, before the constructor body calls
    ''' InitializeComponent.
    ''' </summary>
    Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    Private dt As DataTable
    Private dt_1 As DataTable
    Private dt_2 As DataTable
    Private dt_3 As DataTable
    Private dtinterno As DataTable

    ''' <summary>
    ''' The Excel handles start as Nothing until something assigns them.
    ''' </summary>
    Private ExcelAPP As Microsoft.Office.Interop.Excel.Application
    Private ExcelPasta As Microsoft.Office.Interop.Excel.Workbook
    Private ExcelPlanilha As Microsoft.Office.Interop.Excel.Worksheet

    Private istrNmArq, istrNmArqExportacao As String
    Private LinhaPlan As Long
    Private iblnQuebra As Boolean

    Private istrSocios As String
    Private istrCidade As String
    Private istrUF As String
    Private istrGrupoG As String
    Private istrTabNf, istrTabTemp, istrTabTempItens, istrTabTempDiferenca As String

    Private ilngControleLinha As Integer

    Private istrCabec, istrCabec_1, istrCabec_2 As String
    ''' <summary>
    ''' VB array bounds are inclusive upper indexes, so this array holds 5 by 61 strings.
    ''' </summary>
    Private strCol(4, 60) As String
    Private iblnTar_AL, iblnTar_AV, iblnTar_AA, iblnTar_A4, iblnTar_AS, iblnTar_AX, iblnTar_B As Boolean

    Private iblnTotalizado As Boolean

    Private iblnAnual As Boolean
    Private istrMesAnoFat As String
    Private llngNconsFimAno As Integer

    Private lstrTotGeral, lstrOficial As String

    Dim ds_Relatorio As DataSet

    Dim dt_Relatorio_1 As DataTable
    Dim dt_Relatorio_2 As DataTable


    ''' <summary>
    ''' Typed as Object, so member access on this field is late bound.
    ''' </summary>
    Dim istrNomClass As Object

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
