' Declares the form-level state for a billing form. It holds the year-month and registration keys,
' customer and bank-debit data, address and supply attributes, tariff components, tax bases and
' rates, previous-period quantities and adjustments. Each field is declared with Dim at class
' level, so it is private to the form instance and keeps its value between handlers for as long as
' that instance lives. None is initialised here, so every value starts at its type default until
' it is assigned.
Imports dalmera.bll.Arquivo

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Public, unlike the Dim fields below, so code holding a reference to the form can reach it.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region

#Region "VARIAVEIS"

#Region "vars nao usadas"
#End Region

#Region "vars do negócio"

    ''' <summary>
    ''' Both keys start at zero until assigned, so a zero here means no period or registration has
    ''' been set yet.
    ''' </summary>
    Dim ilngAnoMes_Fat As Long
    Dim ilngMatricula As Long

    ''' <summary>
    ''' Identifiers held as Double stay exact only for whole numbers up to 2^53, which matters when
    ''' they are compared for equality.
    ''' </summary>
    Dim idblConsId As Double
    Dim idblUnidId As Double
    ''' <summary>
    ''' String fields start as Nothing rather than as an empty string, so code that reads them
    ''' before assignment must allow for Nothing.
    ''' </summary>
    Dim istrClasse As String
    Dim istrQH As String 'a570 - variáveis utilizadas para pegar nr do banco, número da agencia e conta corrente que debita
    Dim istrNrBco As String
    Dim istrNmBco As String
    Dim istrAgencia As String
    Dim istrContaCorrente As String
    Dim istrCpfCnpj As String
    Dim istrInsEst As String
    Dim istrUF As String
    Dim istrTensao As String
    Dim istrFase As String
    Dim istrRota As String
    Dim istrcaderno As String
    Dim idblCfop As Double
    ''' <summary>
    ''' Boolean flags default to False, so an unassigned flag reads as the negative case.
    ''' </summary>
    Dim iblnIcmsDemLida As Boolean
    Dim iblnParCativo As Boolean


    Dim iblnPeriodoTeste As Boolean
    Dim idteIniPeriodoTeste As Date
    Dim idteFimPeriodoTeste As Date


    '1482
    Dim iintLivreEspecial As Short
    Dim iintLivreVerde As Short
    Dim iintLivreLeituraConsumo As Short

    ''' <summary>
    ''' Short fields accept only -32768 to 32767, and assigning a value outside that range raises an
    ''' overflow.
    ''' </summary>
    Dim iintMicroGeracao As Short


    '---------------------------------------------------
    Dim iblnMicroGeracaoConvenioSefaz As Boolean
    '---------------------------------------------------
    '--------- Endereço do cliente
    Dim iCep As String
    Dim iIBGE As String
    ''' <summary>
    ''' Separate from istrUF declared above, so the two UF fields can hold different values.
    ''' </summary>
    Dim iUF As String
    Dim iCidade As String

    ' variável globa que inidica se há pessoa juridica existente na conta
    Dim idblAgrupa As Double


    '------------------------------------------------------------------------------
    Dim iintMesIniPerSeco As Short
    Dim iintMesFimPerSeco As Short

    'Resoluções 414/04 e 456/00
    Dim istrRes414_Art93 As String
    Dim istrRes414_Art104 As String

    'Variável do ínicio da vigência da tarifa
    Dim idteBase As Date

    'Variável da vigência da bandeira
    Dim iintBanderiaVigente As Short
    Dim idteBandeira As Date
    Dim idblNumNf As Double
    '------- Nro aleatório para Evento NF Fatura Baixa Tensão 4405
    Dim idblNsuNr As Double
    '------- Tipo de tarifa
    Dim iintTipoTarifa As Short

    Dim iblnExisteLeitura As Boolean


    '-- projetos 2012
    Dim BaseICMS As Double
    ''' <summary>
    ''' Form-level tax bases and amounts keep the results of one calculation until they are
    ''' overwritten, so each run must reassign them before use.
    ''' </summary>
    Dim BaseICMS2 As Double
    Dim BasePis As Double
    Dim BaseCofins As Double
    Dim idblBasePisCofins As Double
    Dim ICMS As Double
    Dim ICMS2 As Double


    'variáveis relacionados ao ajuste da demanda contratada

    Dim ant_consumo_p As Double
    Dim ant_consumo_fp As Double
    Dim ant_demanda_p As Double
    Dim ant_demanda_fp As Double
    Dim ant_demanda_ultra_p As Double
    Dim ant_demanda_ultra_fp As Double
    Dim ant_kvarh As Double
    Dim ant_kvarh_fp As Double
    Dim ant_kwh_cap_reat_fp As Double
    Dim ant_reverso_p As Double
    Dim ant_reverso_fp As Double
    Dim tarConsumo As Double
    Dim tarConsumoSemDesconto As Double
    Dim tarConsumoBan As Double
    Dim tarDemanda As Double
    Dim tarDemUltra As Double
    Dim tarExtra As Double

    'alteracoes para gd
    Dim idblTarConsumo_p As Double
    Dim idblTarConsumo_p_tusd As Double
    Dim idblTarConsumo_p_te As Double
    Dim idblTarConsumo_fp As Double
    Dim idblTarConsumo_fp_tusd As Double
    Dim idblTarConsumo_fp_te As Double
    Dim idblTarConsumoBan_p As Double
    Dim idblTarConsumoBan_fp As Double
    Dim idblTarConsumoSemDesconto_p As Double
    Dim idblTarConsumoSemDesconto_fp As Double
    Dim idblTarEscassez_Hidrica As Double
    Dim idblDescontoGD_p_tusd As Double
    Dim idblDescontoGD_p_te As Double
    Dim idblDescontoGD_fp_tusd As Double
    Dim idblDescontoGD_fp_te As Double
    Dim idblTarDemanda_p As Double
    Dim idblTarDemanda_fp As Double
    Dim idblTarDemUltra_p As Double
    Dim idblTarDemUltra_fp As Double
    Dim idblTarConsumoLiv_p As Double
    Dim idblTarConsumoLiv_fp As Double
    Dim idblTarTe_B1 As Double
    Dim idblAliqPIS As Double
    Dim idblAliqCofins As Double
    Dim idblAliqICMS As Double
    Dim idblAliqICMS2 As Double 'alíquota antiga de 25% sem CCEE
    Dim istrFlgCalcPisCofNAss As String

    Dim istrFlgCalcPisCof As String

    Dim Item_Fatura As String
    Dim FP As String

    'A-631 fevereiro/2018
    Dim idteContratoDemanda As Date

    'A-841 RETIFICACOES
    Dim nAjuste_Demanda_P As Double
    ''' <summary>
    ''' These follow the same p/fp split as ant_demanda_p and ant_demanda_fp and start at zero.
    ''' </summary>
    Dim nAjuste_Demanda_FP As Double

    'A-1911 fevereiro/2022
    Dim nQtiMeses As Short
#End Region


#Region "Tratamento de CCEE"

    ''' <summary>
    ''' This is the only field in the CCEE region and starts as Nothing.
    ''' </summary>
    Dim ccee_titul_anterior As String

    'ENERGIA COMPRADA

#End Region

    ''' <summary>
    ''' Declared outside the business region but with the same private form scope as the fields
    ''' above.
    ''' </summary>
    Dim vResp As Short

#End Region

End Class
