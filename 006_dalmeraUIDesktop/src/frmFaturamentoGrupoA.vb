' Declares only fields of a Windows Forms form whose class is split across partial declarations;
' nothing here reads or sets them. Each field starts at its type default until assigned: Nothing
' for reference types, False, zero, or Date.MinValue.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "declarando variáveis"
    Private objDB As entidadeAtualizaBancoDados
    Private repDB As repositorioAtualizaBancoDados
    Private classeImpressao As clsImpressaoFaturas_v2
    Private entidadeCalculada As entidadeFaturaNova

    Private pularConfirmacoes As Boolean
    Private demanda_por_quantidade As Boolean
    ''' <summary>
    ''' Point is a structure, so these five start at (0,0) rather than Nothing.
    ''' </summary>
    Private location_original_anterior, location_original_atual, location_original_residuo, location_original_consumo, location_original_consumoc As Point
    ''' <summary>
    ''' Starts as Nothing, so it must be created with New before any Add or indexer call, or a
    ''' NullReferenceException is raised.
    ''' </summary>
    Private formatos As Dictionary(Of String, String)
    Private mesano_mais_um As Boolean
    Private faturamento_aberto, faturamento_atual As String

    ''' <summary>
    ''' Also Nothing until created; each stored Action runs only when looked up by key and invoked.
    ''' </summary>
    Private camposConsumo As Dictionary(Of String, Action)
    Private strMesAno, strAnomesFat, strMesAnoRef, strNumNF As String
    ''' <summary>
    ''' Until assigned, these Date fields hold Date.MinValue.
    ''' </summary>
    Private dtEmissao, dtApresentacao, dtVencimento, dteInicioPeriodoTeste, dteFimPeriodoTeste, dteLigacao, dteACL As Date
    Private lngConsId, lngUnidId, lngMatricula, lngIdLeitura, lngCodCidade, lngRota, lngSequencia, lngAgrupamento, lngBancoArrecadacao As Long
    Private strBancoArrecadacao, strFase, strTensao, strCNPJ, strAgencia, strContaCorrente, strUF, strIBGE As String
    ''' <summary>
    ''' Decimal rates start at zero.
    ''' </summary>
    Private dblAliquotaICMS, dblAliquotaPIS, dblAliquotaCOFINS, dblAliquotaIBS, dblAliquotaCBS, dblAliquotaRetIRPJ, dblAliquotaRetCSLL, dblAliquotaRetPIS, dblAliquotaRetCOFINS As Decimal
    Private strNumMedidor, strCodClasse, strModalidade As String
    Private lngDiaVencimento As Long
    Private blnExisteLeitura, blnPeriodoSeco, blnParcialmenteCativo, blnLivre, blnAutoProdutor, blnLivreVerde, blnLivreEspecial, blnPeriodoTeste, blnMicroGeracao, blnDemandaIsentaICMS, blnCalculaICMSDemandaLida, blnIsentoIluminacaoPublica, blnLeituraReativo, blnCobrarReativo, blnIsentoICMS As Boolean

    'BOTÕES DA DATAGRID
    Private linhaSelecionadaAnterior As Integer
    ''' <summary>
    ''' These columns show in a DataGridView only once they are constructed and added to its Columns
    ''' collection.
    ''' </summary>
    Private column_Image_Editar, column_Image_Excluir As DataGridViewImageColumn
    Private image_editar_d, image_editar_e, image_excluir_d, image_excluir_e As Image

    ' Declaração de uma flag para indicar que é um refaturamento
    Private refaturamento As Boolean

#End Region


End Class
