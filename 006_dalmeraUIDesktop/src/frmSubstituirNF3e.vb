' Holds the state of a Windows Forms window that works with data-layer entities and repositories.
' The fields below are private instance fields shared by all members: DataTables for query
' results, paired entity and repository objects, counters and totals, and message strings. Fields
' declared with New are created when the form is constructed and live as long as the form does.
' The constructor builds the controls, and Dispose releases the component container before the
' base form cleans up.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSubstituirNF3e
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim vCodigo As String

    Dim lngArquivoComErro As Long = 0

    '================= DataTable para as consultas =================

    Dim dt As DataTable
    ''' <summary>
    ''' These tables have no initializer, so they stay Nothing until a member assigns them, and
    ''' reading a column or row first would fail.
    ''' </summary>
    Dim dt_1 As DataTable


    ''' <summary>
    ''' Unlike the tables around it, this one is created empty with New, so it is never Nothing when
    ''' first read.
    ''' </summary>
    Dim dt_notas As New DataTable
    Dim dt_item2 As DataTable
    Dim dt_item3 As DataTable
    Dim dt_item_notas As DataTable
    Dim dt_item_cod As DataTable

    Dim ValorTotalItem As Double = 0

    Dim var_qfaturadaAnt2 As String = String.Empty
    Dim vlist As Object
    Dim cont As Double = 0
    Dim listNF3eSelecionada As String = ""
    Dim chaveNF3eSelecionada As String = ""
    Dim composicaoNotaInfNF3eId As String

    Dim faturalocalizada As Integer = 0

    '=================== Instâncias ======================
    '=====================================================

    'NF
    Dim objNf As New entidadeNf
    Dim repositorioNf As New repositorioNf
    'NfTransicao
    Dim objNfTransicao As New entidadeNfTransicao
    Dim repositorioNfTransicao As New repositorioNfTransicao
    'UCFaturamento
    Dim objUCFaturamento As New entidadeUCFaturamento
    Dim repositorioUCFaturamento As New repositorioUCFaturamento
    'Consumidor
    Dim objConsum As New entidadeConsum
    Dim repositorioConsum As New repositorioConsum
    'Empresa
    Dim objEmpresa As New entidadeEmpresa
    Dim repositorioEmpresa As New repositorioEmpresa
    'UfDorvoLia - Endereço da Empresa
    Dim objUfDorvoLia As New entidadeUfDorvoLia
    Dim repositorioUfDorvoLia As New repositorioUfDorvoLia
    'CidadeDorvoLia
    Dim objCidadeDorvoLia As New entidadeCidadeDorvoLia
    Dim repositorioCidadeDorvoLia As New repositorioCidadeDorvoLia
    'CidadeDorvoLia - Endereço do Destinatário (Consumidor)
    Dim objCidadeDorvoLia_Destinatario As New entidadeCidadeDorvoLia
    Dim repositorioCidadeDorvoLia_Destinatario As New repositorioCidadeDorvoLia
    'TempItemFaturaB
    Dim objTempItemFaturaB As New entidadeTempItemFaturaB
    Dim repositorioTempItemFaturaB As New repositorioTempItemFaturaB
    'Codigo
    Dim objCodigo As New entidadeCodigo
    Dim repositorioCodigo As New repositorioCodigo
    'Consumos
    Dim objConsumos As New entidadeConsumos
    Dim repositorioConsumos As New repositorioConsumos

    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    '=====================================================

    Dim strSql As String = ""

    'AtualizaBancoDados
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim dtCons As DataTable
    Dim regExiste As Boolean = False

    Dim intContador As Integer = 0

    Dim var_leitura_ant As Decimal = 0
    Dim var_leitura_atu As Decimal = 0

    Dim VLRICMS1 As Int32 = 0

    '=== CORES Bandeiras =================

    Dim sBandeiraAmarela As String = "0640120"
    ''' <summary>
    ''' These codes are kept as strings so their leading zero is preserved, which a numeric type
    ''' would drop.
    ''' </summary>
    Dim sBandeiraVermelhaPatamar1 As String = "0640131"
    Dim sBandeiraVermelhaPatamar2 As String = "0640132"
    Dim sBandeiraEscassezHidrica As String = "0640150"

    ''' <summary>
    ''' Until assigned, this holds DateTime.MinValue, while its string counterpart below starts out
    ''' empty.
    ''' </summary>
    Dim dDataEmissao As DateTime

    Dim dDataEmissao2 As String = ""

    Dim istrTabela As String

    Dim istrMensagemRetornoNF3e As String
    Dim istrMensagemRetornoNF3e_ori As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if releasing the component container
        ' throws. The Nothing check covers the case where no container was created.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
