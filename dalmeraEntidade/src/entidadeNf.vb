''' <summary>
''' An invoice: a row of `nf` (and of `nftransicao`, its copy before it is closed). A field left Nothing is no filter;
''' DATAVENC is a Date (011 hands it on as one), unset while it holds Date.MinValue; NUMNF is a Double (the billing
''' hands an unset one on as 0), unset while it holds 0. VALORLIQ, ANOMES_FAT, DATAEM, DATAAPR, DATAPROXLEIT and AGRUPA
''' (Fatura Avulsa writes "" for a unit with no grouping) are Object: callers write a row's value, text or a number, and read
''' them with IsDBNull or as text.
''' Some methods take SQL text in TA (a WHERE fragment), FLGMEDFAT or AGENCIA (an operator); DATAINICIAL and DATAFINAL
''' carry a period, MESANOINI and MESANOFIM a yyyyMM range. The nested entities hold the joined rows of the unit,
''' the consumer, the class, the PIX of the invoice and its voltage-level refund, where a method joins them.
''' </summary>
Public Class entidadeNf
    Public Property NUMNF As Double
    Public Property MESANO As String
    Public Property MESANO_REF As Integer?
    Public Property ANOMES_FAT As Object
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property UNID_ID As Integer?
    Public Property CONS_ID As Integer?
    Public Property ROTA As String
    Public Property GRUPO As String
    Public Property TA As String
    Public Property ITENSSERV As String
    Public Property ITENSIMP As String
    Public Property VALORTOT As Double?
    Public Property VALORLIQ As Object
    Public Property FLGST As String
    Public Property CODCLAS As String
    Public Property DATALEIT As Object
    Public Property DATALEITANT As Object
    Public Property DATAVENC As Date
    Public Property DATAEM As Object
    Public Property DATAAPR As Object
    Public Property DATAPROXLEIT As Object
    Public Property DATAPAG As Date?
    Public Property DATAST As Date?
    Public Property UF As String
    Public Property FASE As String
    Public Property TENSAO As String
    Public Property MICRO_GERACAO As Integer?
    Public Property MICRO_GERACAO_DISTRIBUIDA As Integer?
    Public Property MICRO_GERACAO_CONVENIO_SEFAZ As Integer?
    Public Property BANIDENT As String
    Public Property BANARREC As Integer?
    Public Property BANCO_FATUR As String
    Public Property AGENCIA As String
    Public Property CONTA_CORRENTE As String
    Public Property CODBARRA As String
    Public Property CODBARRA_IMAGEM As String
    Public Property DVCODBARRA As String
    Public Property CODHASH As String
    Public Property CONST_MED As String
    Public Property NUM_MED As String
    Public Property CFOP As String
    Public Property NSU As Object
    Public Property MENSAGEM_BANDEIRA As String
    Public Property TARIFA_BRANCA As Integer?
    Public Property IRRIGACAO_AQUICULTURA As Integer?
    Public Property FATURA_FINAL As Integer?
    Public Property FATURA_COMPLEMENTAR As Integer?
    Public Property CANCELADA_MESANO As String
    Public Property CANCELADA_NUMNF As Double?
    Public Property ANOMES_CANCELAMENTO As String
    Public Property MOTIVOCANC As String
    Public Property FLGMEDFAT As String
    Public Property LIVRE_VERDE As Integer?
    Public Property PARCIALMENTE_CATIVO As Integer?
    Public Property LIVREESPECIAL As Integer?
    Public Property PERIODO_TESTE As Integer?
    Public Property REGIAO As String
    Public Property CADERNO As String
    Public Property CADERNO_SEQUENCIA As String
    Public Property ROTA_QUATRO As String
    Public Property AGRUPA As Object
    Public Property AGRUPA_CADERNO As String
    Public Property AGRUPA_ROTA As String
    Public Property AGRUPA_SEQUENCIA As String
    Public Property CPF_CNPJ As String
    Public Property IBGE As String
    Public Property PAG_GOV As String
    Public Property SGDENVIO As String
    Public Property NOME As String
    Public Property DIAS As String
    Public Property DATAINICIAL As Object
    Public Property DATAFINAL As Object
    Public Property MESANOINI As String
    Public Property MESANOFIM As String
    Public Property ROTAINI As Integer?
    Public Property ROTAFIM As Integer?
    Public Property REN863_2019 As Boolean?
    Public Property entidadeUCFATURAMENTO As New entidadeUCFaturamento
    Public Property entidadeCONSUM As New entidadeConsum
    Public Property entidadeCLASSE As New entidadeClasse
    Public Property entidadeNFPIX As New entidadeNfPix
    Public Property entidadeRESSARCIMENTONIVELTENSAO As New entidadeRessarcimentoNivelTensao
End Class
