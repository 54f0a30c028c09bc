' Declares the working state of a fatura-processing object: reading values and dates, invoice
' totals, tax bases and rates, tariff and discount figures, flags, and data tables. The methods of
' the class read and write these fields between calls instead of passing them as arguments, so a
' value stays on the instance from one call to the next until it is overwritten. Because the class
' is Partial, every declaration of it shares these private fields. Option Explicit On makes every
' variable be declared before use.
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing

Partial Public Class classAPIAnalizeProcessamentoFaturas

#Region "Objetos do Escopo"

    Private stringLeituraAtual As String
    Private stringLeituraAnterior As String
    ''' <summary>
    ''' Date and DateTime are the same System.DateTime type in Visual Basic, so mixing them across
    ''' these fields changes nothing. Each one starts at DateTime.MinValue until it is assigned.
    ''' </summary>
    Private dateLeituraAtual As DateTime
    Private dateVencimento As Date
    Private dateLeituraAnterior As DateTime
    Private dateApresenta As DateTime
    Private dateFaturamento As DateTime
    Private dateRefaturamento As Date
    Private dateProximaLeitura As Date
    Private dateVencimentoPoderPublico As Date
    ''' <summary>
    ''' Short holds only -32,768 to 32,767; assigning a larger number raises an OverflowException.
    ''' </summary>
    Private integerBanderiaVigente As Short
    Private dateBandeira As Date
    Private doubleNumeroNF As Double
    Private doubleNSU As Double  '/*** Desenv224 3694 ***/
    Private stringAgrupaCobrarCorreio As String
    Private stringCodigoAgrupamentoCorreio As String
    Private doubleTotalNota As Double
    Private doubleTotalLiquido As Double
    Private doubleTotalValorBaseCip As Double
    Private doubleValorSubvTar As Double
    Private doubleValorSubvTarRural As Double
    Private doubleConsAcumTarBranca As Double
    Private doubleTarCons_B1 As Double
    Private doubleTarCons_B4 As Double
    Private integerLimiteResidencial As Integer
    Private integerLimiteRural As Integer
    Private stringFlgCalcPisCof As String
    Private stringFlgCalcPisCofNAss As String
    Private stringCipIsentoBaixaRenda As String
    Private stringCalculaCodigoRegraEspecial As String
    Private stringFlgRessarcimento As String
    Private doubleTotalRetencao As Double
    Private boolCalcularDevolverCredito As Boolean
    Private stringArredTotNf As String
    Private doubleVlrEnergia As Double
    Private doubleVlrTransmissao As Double
    Private doubleVlrDistribuicao As Double
    Private doubleVlrEncSetoriais As Double
    Private doubleVlrPerdas As Double
    Private doubleVlrTributosIcms As Double
    Private doubleVlrTributosPisCof As Double
    Private blnCalcularUnidadesDesligadas As Boolean
    Private doubleReLAtual As Double
    Private doubleReLAnter As Double
    Private doubleReConsLid As Double
    Private doubleReConsFat As Double
    Private doubleReFpmMed As Double
    Private dateReAprest As DateTime
    Private dateReEmissao As Date
    Private dateReLAtual As DateTime
    Private dateReLAnter As DateTime
    Private dateReVctoReal As DateTime
    Private dateReLProxi As DateTime
    Private doubleDiasConsumo As Double
    ''' <summary>
    ''' Declared Double, so it holds a number rather than text, and it starts at 0.
    ''' </summary>
    Private stringFaturaInformacao As Double
    Private stringSituacaoUnidadeConsumidora As String
    Private stringNomeUnidadeConsumidora As String
    Private doubleConsumo As Double
    Private doubleTotalBICMS As Double
    Private doubleTotalBICMS1 As Double
    Private doubleTotalBICMSPISCOFINS As Double
    Private doubleTotalBICMSPISCOFINS1 As Double
    Private doubleTotalBPis As Double
    Private doubleTotalBCof As Double
    Private doublePercentual As Double 'desenv 9428   BASE NA APURACAO DO ICMS
    Private doubleBaseICMS As Double
    Private doubleBaseICMSBan As Double
    Private doubleValorICMS As Double
    Private doubleAliqPIS As Double 'desenv 9596
    Private doubleAliqCOF As Double 'desenv 9596
    Private ldblVlrSubvTot As Double '9979
    Private ldblTotalBPisCof_1 As Double
    Private ldblTotalBPisCof_2 As Double
    Private t_dte_VctoReal As Date
    Private t_dte_LAtual As Date
    Private t_dte_LAnter As Date
    Private t_dte_LProxi As Date
    Private t_dte_Aprest As Date
    Private t_dte_Emissao As Date
    Private t_str_NumMed As String
    ''' <summary>
    ''' Declared Integer, so it holds whole values only. A Double assigned through narrowing
    ''' conversion is rounded to the nearest integer, with ties going to even: 2.5 becomes 2 and 3.5
    ''' becomes 4.
    ''' </summary>
    Private t_dbl_FpmMed As Integer
    Private t_str_Fase As String
    Private t_str_Tensao As String
    Private t_str_Classe As String
    Private t_str_GruTar As String
    Private t_str_Fase_UC As String
    Private t_str_Tensao_UC As String
    Private t_str_Classe_UC As String
    Private t_str_GruTar_UC As String
    Private t_int_DiaVcto As Integer
    ''' <summary>
    ''' These reading and consumption fields are Integer like t_dbl_FpmMed, so they round fractional
    ''' values in the same way. They are not Double like the t_dbl_Reverso and t_dbl_Irrigante
    ''' readings below.
    ''' </summary>
    Private t_dbl_LAtual As Integer
    Private t_dbl_LAnter As Integer
    Private t_dbl_ConsLid As Integer
    Private t_dbl_ConsFat As Integer
    Private t_str_Zona As String
    Private t_str_Livro As String
    Private t_str_Conta As String
    Private t_str_Nome As String
    Private t_lng_UnidId As Integer
    Private t_lng_ConsId As Integer
    Private t_str_Rota As String
    Private t_bool_email As Boolean
    Private t_dbl_Cfop As Double
    Private t_str_Ocorrencia As String
    Private t_int_GerarMedia As Integer
    Private t_dbl_NumnfCancelada As Double
    Private t_str_MesAnoCancelada As String
    Private t_dbl_ResiduokWh As Double
    Private t_dbl_ReversoLAtual As Double
    Private t_dbl_ReversoLAnter As Double
    Private t_dbl_ReversokWh As Double
    Private t_dbl_ReversokWhFat As Double
    Private t_dbl_ReversokWhRes As Double
    Private t_dbl_ReversokWhRec As Double
    Private t_dbl_ReversokWhEnv As Double
    Private t_dbl_ReversokWhSaldo As Double
    Private t_dbl_ReversokWhSaldoAnt As Double
    Private t_dbl_IrriganteLAtual As Double
    Private t_dbl_IrriganteLAnter As Double
    Private t_dbl_IrrigantekWh As Double
    Private t_dbl_IrrigantekWhFat As Double
    Private t_dbl_FatorPotencia As Double
    Private t_dbl_LeitkvahrAtual As Double
    Private t_dbl_LeitkvahrAnter As Double
    Private t_dbl_ConsumoReativo As Double
    Private t_dbl_custoconexao As Double
    Private t_ldblLeiAnterPonta As Double
    Private t_ldblLeiAtualPonta As Double
    Private t_ldblLeiAnterInter As Double
    Private t_ldblLeiAtualInter As Double
    Private t_ldblLeiAnterForaP As Double
    Private t_ldblLeiAtualForaP As Double
    Private t_ldblBrancakWhP As Double
    Private t_ldblBrancakWhI As Double
    Private t_ldblBrancakWhFP As Double
    Private t_ldblBrancaResP As Double
    Private t_ldblBrancaResI As Double
    Private t_ldblBrancaResFP As Double

    ''' <summary>
    ''' String fields without an initializer start as Nothing, unlike strCodigoTabelaNis, which is
    ''' initialized in its declaration.
    ''' </summary>
    Private stringMesAnoFaturamento As String
    Private stringLocalProjeto As String
    ''' <summary>
    ''' Each instance creates its own DataTable here, so this field and dataRefaturamento are never
    ''' Nothing when construction finishes.
    ''' </summary>
    Private dataTableCalcular As New DataTable
    Private dataRefaturamento As New DataTable
    Private integerCalcular As Integer
    ''' <summary>
    ''' A ReadOnly field can be assigned only in its declaration or in a constructor of the class.
    ''' If no constructor assigns it, it stays Nothing for the life of the instance.
    ''' </summary>
    Private ReadOnly vFaturaFinal As Object
    Private bPorZonaLivroConta As Boolean
    ''' <summary>
    ''' Each instance builds its own entity and repository here, so separate instances do not share
    ''' them.
    ''' </summary>
    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private RepositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Unlike the tables above, dt, dt1, dt2 and dtinterno are not created here and stay Nothing
    ''' until they are assigned.
    ''' </summary>
    Private dt As System.Data.DataTable
    Private dt1 As System.Data.DataTable
    Private dt2 As System.Data.DataTable
    Private dtinterno As DataTable
    ''' <summary>
    ''' This field is Public and is not created here, so it is Nothing until some code assigns a
    ''' form to it. It has the same name as its type, so inside the class that name resolves to the
    ''' field, not to the type.
    ''' </summary>
    Public frmVerifContaGBNovo As frmVerifContaGBNovo 'DESENV 9179
    ''' <summary>
    ''' The explicit = 0 matches the default value of a Double. Since the field is Public, outside
    ''' code can set it before the class uses it.
    ''' </summary>
    Public ldblVlrTarIlumPubAtual As Double = 0
    Public ldblVlrTarIlumPubAnter As Double = 0
    'desenv-11681
    Private idblDescontoGD_tusd As Double
    Private idblDescontoGD_te As Double
    Private idblTarifaSCEE_GDII_tusd As Double
    Private idblTarifaSCEE_GDII_te As Double
    Private strNumTarifaSCEE_GDII_TU As String
    Private strNumTarifaSCEE_GDII_TE As String
    Private strNumDesconto_GD_TU As String
    Private strNumDesconto_GD_TE As String

    ''' <summary>
    ''' Public and created once per instance, so callers can read or fill the same entity object
    ''' that the class works on.
    ''' </summary>
    Public objNFTransicaoMobile As New dalmera.ENTIDADE.entidadeNfTransicao 'DESENV 2779
    Public strCodigoTabelaNis As String = ""

#End Region


End Class
