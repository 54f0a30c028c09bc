' Copies consumer units from the source schema named by gstrBDCMelreLia into the local billing
' tables. Etapa005 selects source `uc` rows that have no matching `unidade_consumidora` row and
' replaces null columns with defaults. For each row it then inserts into `uc_faturamento` and
' reads LAST_INSERT_ID(), which supplies the unit id for the `unidade_consumidora` insert, the
' AtualizaUnidIdLC link-back and the audit entry. Each row runs in its own START
' TRANSACTION/COMMIT pair, so rows committed before a failure stay in place. TextoSql escapes
' every quoted text value spliced into these SQL strings.
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL
Imports dalmera.Domain
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility

Partial Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

#Region "Etapa 005"

    ''' <summary>
    ''' Needs dt, dt1, the two repository objects and the progress controls to be ready on the form.
    ''' The first failing row stops the whole step, and the error is rethrown to the caller.
    ''' </summary>
    Private Sub Etapa005()

        ' Route of the current source row. The value 9999 marks a null or zero route, and every
        ' route branch below tests for it.
        Dim lngRota As Integer
        Dim lngId As Integer
        Dim lngIdOriginal As Integer
        Dim dblRamal As Double
        Dim lngIdBanco As Integer
        Dim lngEndereco As Integer
        Dim lngCidade As Integer
        Dim lngEnderecoEntrega As Integer
        Dim lngIdAgrupaUC As Integer
        Dim lngServidorPublico As Integer
        Dim lngEnteExecutivo As Integer
        Dim lngjd As Integer
        Dim lngPagtoGoverno As Integer
        Dim lngVencimentoProxMes As Integer
        Dim lngIluminacaoPub As Integer
        Dim lngAliqICMSDiferente As Integer
        Dim lngClasse As Integer

        Dim dblRAtuDeb As Double
        Dim dblRAnoAnt As Double
        Dim strNome_Pstr As String
        Dim strCidade_Pstr As String

        Dim dblTipoLeitura As Double
        Dim dblAno As Double

        Dim i As Integer
        Dim ok As Boolean = False

        Dim strRetorno As Boolean = False

        Dim strSQL As String

#Region "Dim dos campos da Unidade de Consumidor"
        ' Starts as the source unid_id_fatwin, then is replaced by the id that LAST_INSERT_ID()
        ' returns after the `uc_faturamento` insert. The audit call receives whichever value it
        ' holds at that point.
        Dim lngUnidId As Integer
        Dim lngIsentoIluminacao As Integer
        Dim lngCodRota As Integer
        Dim lngPfRota As Long
        Dim lngPfConta As Long
        Dim lngPfNumero As Long
        Dim lngPffase1 As Long

        Dim strEnderecoFiscal As String
        Dim lngNumeroEndFiscal As Long
        Dim strComplementoEndFiscal As String
        Dim lngCepFiscal As String
        Dim strBairroFiscal As String
        Dim strDistritoFiscal As String
        Dim strCidadeFiscal As String
        Dim strUFFiscal As String


        Dim strEnderecoEnt As String
        Dim strNumeroEndEnt As String
        Dim strComplementoEndEnt As String
        Dim strCepEnt As String
        Dim strBairroEnt As String
        Dim strDistritoEnt As String
        Dim strCidadeEnt As String
        Dim strUFEnt As String

        Dim strRamal As String

        'Conta contrato
        'Unidade de consumidora
        Dim CepEnt As String
        Dim DistritoEnt As String
        Dim NumeroEndEnt As String
        Dim ComplementoEndEnt As String
        Dim QuadraEnt As String
        Dim LoteEnt As String
        Dim BairroEnt As String
        Dim EnderecoEnt As String
        Dim UFEnt As String
        Dim CidadeEnt As String

        Dim EnderecoEntCheque As String
        Dim CidadeEntCheque As String
        Dim BairroEntCheque As String
        Dim CepEntCheque As String

        Dim CepFiscal As String
        Dim DistritoFiscal As String
        Dim NumeroEndFiscal As String
        Dim ComplementoEndFiscal As String
        Dim QuadraFiscal As String
        Dim LoteFiscal As String
        Dim BairroFiscal As String
        Dim EnderecoFiscal As String
        Dim UFFiscal As String
        Dim CidadeFiscal As String
        Dim strConjunto As String

        'Cliente
        Dim cpf_cnpj_pstr As String
        Dim insc_pstr As String
        Dim nome_pstr As String
        Dim rg As String

        'Referencia
        Dim StringEndereco As String
        Dim StringBairro As String

        Dim nAnoAnt_pstr As String
        Dim nRAnt_pstr As String
        Dim ligado_pstr As String
        Dim passado_pstr As String
        Dim mListboxSimonsen As String
        Dim stringDiaPg As String
        Dim StringNomePessoa As String
        Dim Pessoa As String
        Dim eventoleitura As String
        Dim str_estado As String
        ' Flag written as `entrega`. It is 1 only when a separate delivery address applies and 0
        ' otherwise.
        Dim strValorRetorno As Short
        Dim lngTemp As Long

        Dim strVip As String

        Dim bVip_comercial As Integer
        Dim bVip_tecnico As Integer
        Dim bQh As Integer

        Dim rdPGCONT As String
        Dim rlCliente As String

        Dim lngTipoLeitura As Integer
        Dim strLacreMedidor As String
        Dim lngSituacao As Integer

        Dim strEmail As String
        Dim strDescricaoBanco As String
        Dim strCodigoCnae As String
        Dim lngUnidAux As Long

        Dim strFaseLigacao As String
        Dim strTipoLigacao As String
        Dim strValorTensao As String
        Dim strCodRegiao As String
        Dim strFatdNumFax_Pstr As String
        Dim strCelular As String

        Dim datCadastro As Date
        Dim datLigacao As Date
        Dim datContratoDem As Date
        Dim datReligacao As Date
        Dim datCorte As Date
        Dim datDesligamento As Date

        Dim dblDemandaContratada As Double
        Dim dblDemandaPonta As Double
        Dim dblDemandaFP As Double
        Dim dblPerdas As Double
        Dim dblUltimaLeituraKwh As Double
        Dim dblConjugeFatura As Double

        ' The coordinates are kept as text produced from a Double. Later they are compared
        ' numerically with 0 and have their decimal comma replaced before going into SQL.
        Dim strLatitude As String
        Dim strLongitude As String
        Dim strNumeroCaixa As String


#Region "Dim dos campos da Conta contrato"
        Dim strDescricaoClasse As String
        Dim strDescricaoClasseTarifaria As String
        Dim strPgTecCod As String
        Dim strPgComCod As String
        Dim strNomeUtilizadoFaturamento As String

        Dim strMesReferencia As String
        Dim lngNRAnterior As Long
        ' Receives the Val result from id_agrupamento as text. It is passed to
        ' BuscaIdAgrupaMelreLia to fill `agrupa`.
        Dim strNRAnterior As String
        Dim strAgenc As String
        Dim strFatdPfCC_origem As String
        Dim strVencimento As String
        Dim strEmissao_Pstr As String
        Dim strEmbalagem_Pstr As String
        Dim strApresentacao_Pstr As String
        Dim strDataLeitura As String
        Dim strDataEntregaFatura As String
        Dim strDataVencimento As String
        Dim strValorBoleto As Double
        Dim strValorTotal As Double
        Dim strValorCOFINS As Double
        Dim strValorPIS As Double
        Dim strValorICMS As Double
        Dim strPronaf As String
        Dim strLimite As String
        Dim strTarifa As String
        Dim strCodGrupo_Pstr As String
        Dim strdtInclusao_Pstr As String
        Dim strFlgFatDem_Pstr As String
        Dim strFlgZeraCons_Pstr As String
        Dim strFlgUsaLeitura_Pstr As String
        Dim strFlgUsaFPCorr_Pstr As String
        Dim strFlgEmiteRecibo_Pstr As String
        Dim strVencimentoMOra_Pstr As String
        Dim strMultaJurosPerc_Pstr As String
        Dim strJurosDia_Pstr As String
        Dim strRubrica_Pstr As String
        Dim strResolucao_Pstr As String
        Dim strTxCobPreFatur_Pstr As String
        Dim strCalcExc_Pstr As String
        Dim strEmissaoAuto_Pstr As String
        Dim strEnderecoEntrFatura_Pstr As String
        Dim strLeituraExtra_Pstr As String
        Dim strFlgEmail_Pstr As String
        Dim strFlgRecuperaConsumo_Pstr As String
        Dim strQuadraLoteEnderecoFiscal As String
        Dim strAgencChq As String
        Dim strCCChq As String
        Dim strReajuste_Pstr As String
        Dim strOtFatPorcConsFP_Pstr As String
        Dim strOtAdicionais1_Pstr As String
        Dim strOtAdicionais2_Pstr As String
        Dim strOtDevidoFP_Pstr As String
        Dim strFlgParcela_Pstr As String
        Dim strCodParceiro_Pstr As String
        Dim strValorCreditoUC_Pstr As String
        Dim strValorDevidoParc_Pstr As String
        Dim strRecebimentoFP_Pstr As String
        Dim strFlgDesconto_Pstr As String
        Dim strDescontoCredito_Pstr As String
        Dim strFlgVolumosos_Pstr As String
        Dim strValorVolumosos_Pstr As String
        Dim strRegistroCOD_Pstr As String
        Dim strContraApresentacao_Pstr As String
        Dim strOdemFormatar_Pstr As String
        Dim strRotaLeitura As String
        Dim strReajCalcExc_Pstr As String
        Dim strLeiturafuturaCalc_Pstr As String
        Dim strQuitacaoAgrupada_Pstr As String
        Dim strPrevisaoLeitura As String
        Dim strAlertaTipoFatCons_Pstr As String
#End Region

#End Region

#Region "Dim dos campos da Economias"
        '------------------------------------------------------------------------------------------------
        Dim lngCodRota1 As Long
        Dim lngPfrOTA1 As Long
        Dim lngPfconta1 As Long
        Dim lngPfnumero1 As Long
        Dim intCodCliente As Integer

#End Region

        ' Sequence within the route. It is padded to four digits in the route codes built below.
        Dim lngSequencialLC As Integer

        ' Any exception below leaves the loop, triggers the rollback check in the Catch block, and
        ' is rethrown.
        Try

            'Unidade Consumidora
            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM " & gstrBDCMelreLia & ".`uc` `lc_uc` "
            strSQL = strSQL & " WHERE NOT EXISTS(SELECT * FROM `unidade_consumidora` `fw_uc` WHERE `fw_uc`.`unid_id` = `lc_uc`.`unid_id_fatwin`)"
            strSQL = strSQL & " AND ZLC <> '9999999999'"
            ' When strTrataUC is "N", only source rows with a positive, non-null id_consumidor are
            ' imported. Any other value imports units without a consumer as well.
            If strTrataUC = "N" Then
                strSQL = strSQL & "   AND (`lc_uc`.`id_consumidor` > 0 AND `lc_uc`.`id_consumidor` IS NOT NULL) "
            End If
            ' The SQL text travels in QUERY_NAME. Consultar returns the result as a DataTable held
            ' in the shared dt field.
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' BarraProgresso is called once with 0 and the row count to set up the bar. After
                ' each committed row it is called again with a step of 1.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " NOVAS UNIDADES CONSUMIDORAS ")

                For Each linha As DataRow In dt.Rows

                    ' IIf evaluates both branches and returns Object. The string default "0" is
                    ' converted implicitly to the numeric variable, so every null id below ends up
                    ' as 0.
                    lngUnidAux = IIf(IsDBNull(linha("id_antigo")), "0", linha("id_antigo"))

                    lngId = IIf(IsDBNull(linha("id_consumidor")), "0", linha("id_consumidor"))
                    lngIdOriginal = IIf(IsDBNull(linha("id")), "0", linha("id"))

                    ' A null route and a zero route both become 9999. Route 0 is therefore treated
                    ' exactly like a missing route in every branch that follows.
                    lngRota = IIf(IsDBNull(linha("rota")), "9999", linha("rota"))
                    If lngRota = 0 Then
                        lngRota = 9999
                    End If
                    lngSequencialLC = IIf(IsDBNull(linha("sequencia")), "0", linha("sequencia"))

                    lngIdBanco = IIf(IsDBNull(linha("id_banco")), "0", linha("id_banco"))
                    lngEndereco = IIf(IsDBNull(linha("id_endereco")), "0", linha("id_endereco"))
                    lngCidade = IIf(IsDBNull(linha("id_cidade")), "0", linha("id_cidade"))
                    lngEnderecoEntrega = IIf(IsDBNull(linha("id_endereco_entrega")), "0", linha("id_endereco_entrega"))
                    lngIdAgrupaUC = IIf(IsDBNull(linha("id_uc_agrupamento")), "0", linha("id_uc_agrupamento"))

                    lngServidorPublico = IIf(IsDBNull(linha("aparelho_saude")), "0", linha("aparelho_saude"))
                    lngEnteExecutivo = IIf(IsDBNull(linha("pagamento_governo")), "0", linha("pagamento_governo"))
                    lngjd = IIf(IsDBNull(linha("vip_comercial")), "0", linha("vip_comercial"))
                    lngPagtoGoverno = IIf(IsDBNull(linha("vip_tecnico")), "0", linha("vip_tecnico"))

                    bQh = IIf(IsDBNull(linha("qh")), "0", linha("qh"))

                    lngVencimentoProxMes = IIf(IsDBNull(linha("vencimento_prox_mes")), "0", linha("vencimento_prox_mes"))
                    lngIluminacaoPub = IIf(IsDBNull(linha("pagamento_duvidoso")), "0", linha("pagamento_duvidoso"))

                    lngIsentoIluminacao = IIf(IsDBNull(linha("isento_iluminacao")), "0", linha("isento_iluminacao"))
                    lngAliqICMSDiferente = IIf(IsDBNull(linha("aliquota_diferente")), "0", linha("aliquota_diferente"))

                    lngUnidId = IIf(IsDBNull(linha("unid_id_fatwin")), "0", linha("unid_id_fatwin"))

                    Dim bSeqAgrupaUC As Integer = IIf(IsDBNull(linha("agrupa_id_uc")), "0", linha("agrupa_id_uc"))
                    Dim bRotaAgrupaUC As Integer = IIf(IsDBNull(linha("agrupa_rota_uc")), "0", linha("agrupa_rota_uc"))
                    Dim bSeqenciaAgrupaUC As Integer = IIf(IsDBNull(linha("agrupa_sequencia_uc")), "0", linha("agrupa_sequencia_uc"))

                    Dim bZLC As String
                    Dim bLivro As String
                    Dim bConta As String

                    ' Pads the zone/book/account code to eleven digits. For example, zlc 1234567
                    ' becomes "00001234567", which gives zona "000", livro "01" (characters 4 and
                    ' 5) and conta "234567" (the last six).
                    bZLC = VB6.Format(linha("zlc"), "00000000000")
                    ' An empty formatted result falls back to eleven nines. That makes zona, livro
                    ' and conta take their nine-filled values in both inserts.
                    If bZLC = "" Then
                        bZLC = "99999999999"
                    End If

                    StringNomePessoa = Trim(IIf(IsDBNull(linha("descricao_banco")), "", linha("descricao_banco")))

                    ' The agency is passed to Str_Retira with "-./" and an empty replacement, then
                    ' cut to four characters. The account text is cut to twelve characters.
                    strAgenc = Strings.Left(Str_Retira(Trim(IIf(IsDBNull(linha("agencia")), "", linha("agencia"))), "-./", ""), 4)
                    strFatdPfCC_origem = Strings.Left(Trim(IIf(IsDBNull(linha("conta_corrente")), "", linha("conta_corrente"))), 12)
                    strCodGrupo_Pstr = Trim(IIf(IsDBNull(linha("grupo")), "", linha("grupo")))
                    lngClasse = IIf(IsDBNull(linha("id_classe")), "0", linha("id_classe"))
                    strDescricaoClasse = Trim(IIf(IsDBNull(linha("descricao_classe")), "", linha("descricao_classe")))
                    strDescricaoClasseTarifaria = Trim(IIf(IsDBNull(linha("descricao_classe_tar")), "", linha("descricao_classe_tar")))
                    nome_pstr = Trim(IIf(IsDBNull(linha("nome")), "", linha("nome")))
                    ' CPF/CNPJ and both CEPs go through Str_Retira with ".-/" and an empty
                    ' replacement before being stored.
                    cpf_cnpj_pstr = Str_Retira(Trim(IIf(IsDBNull(linha("cpf_cnpj")), "", linha("cpf_cnpj"))), ".-/", "")
                    insc_pstr = Trim(IIf(IsDBNull(linha("ie")), "", linha("ie")))
                    rg = Trim(IIf(IsDBNull(linha("rg")), "", linha("rg")))
                    rdPGCONT = Trim(IIf(IsDBNull(linha("situacao")), "", linha("situacao")))
                    rlCliente = Trim(IIf(IsDBNull(linha("tipo")), "", linha("tipo")))

                    EnderecoFiscal = Trim(IIf(IsDBNull(linha("endereco")), "", linha("endereco")))
                    CidadeFiscal = Trim(IIf(IsDBNull(linha("cidade")), "", linha("cidade")))
                    CepFiscal = Str_Retira(Trim(IIf(IsDBNull(linha("cep")), "", linha("cep"))), ".-/", "")
                    NumeroEndFiscal = Trim(IIf(IsDBNull(linha("numero")), "", linha("numero")))
                    BairroFiscal = Trim(IIf(IsDBNull(linha("bairro")), "", linha("bairro")))
                    DistritoFiscal = Trim(IIf(IsDBNull(linha("distrito")), "", linha("distrito")))
                    UFFiscal = Trim(IIf(IsDBNull(linha("uf")), "", linha("uf")))
                    ComplementoEndFiscal = Trim(IIf(IsDBNull(linha("complemento")), "", linha("complemento")))
                    QuadraFiscal = Trim(IIf(IsDBNull(linha("quadra")), "", linha("quadra")))
                    LoteFiscal = Trim(IIf(IsDBNull(linha("lote")), "", linha("lote")))

                    EnderecoEnt = Trim(IIf(IsDBNull(linha("endereco_entrega")), "", linha("endereco_entrega")))
                    CidadeEnt = Trim(IIf(IsDBNull(linha("cidade_entrega")), "", linha("cidade_entrega")))
                    CepEnt = Str_Retira(Trim(IIf(IsDBNull(linha("cep_entrega")), "", linha("cep_entrega"))), ".-/", "")
                    NumeroEndEnt = Trim(IIf(IsDBNull(linha("numero_entrega")), "", linha("numero_entrega")))
                    BairroEnt = Trim(IIf(IsDBNull(linha("bairro_entrega")), "", linha("bairro_entrega")))
                    DistritoEnt = Trim(IIf(IsDBNull(linha("distrito_entrega")), "", linha("distrito_entrega")))
                    UFEnt = Trim(IIf(IsDBNull(linha("uf_entrega")), "", linha("uf_entrega")))
                    ComplementoEndEnt = Trim(IIf(IsDBNull(linha("complemento_entrega")), "", linha("complemento_entrega")))
                    QuadraEnt = Trim(IIf(IsDBNull(linha("quadra_entrega")), "", linha("quadra_entrega")))
                    LoteEnt = Trim(IIf(IsDBNull(linha("lote_entrega")), "", linha("lote_entrega")))

                    strConjunto = Trim(IIf(IsDBNull(linha("conjunto")), "", linha("conjunto")))

                    ' Defaults when the source column is null: phase "ABCN", phase type "T",
                    ' voltage "380" and region "U". A non-null blank value stays blank after Trim.
                    strFaseLigacao = Trim(IIf(IsDBNull(linha("fase_ligacao")), "ABCN", linha("fase_ligacao")))

                    strTipoLigacao = Trim(IIf(IsDBNull(linha("tipo_fase")), "T", linha("tipo_fase")))

                    strValorTensao = Trim(IIf(IsDBNull(linha("tensao")), "380", linha("tensao")))

                    strCodRegiao = Trim(IIf(IsDBNull(linha("regiao")), "U", linha("regiao")))

                    strVencimento = Trim(IIf(IsDBNull(linha("dia_vencimento")), "", linha("dia_vencimento")))
                    ' Only PRITAVEX gets due day 20 when the source day is blank. Other companies
                    ' keep it blank.
                    If gstrEmpresa_Sigla = "PRITAVEX" Then
                        If strVencimento = "" Then
                            strVencimento = "20"
                        End If
                    End If

                    ' Null id_agrupamento defaults to 1, and Val turns non-numeric text into 0
                    ' instead of failing. BuscaIdAgrupaMelreLia receives this value when agrupa
                    ' is built.
                    strNRAnterior = Val(Trim(IIf(IsDBNull(linha("id_agrupamento")), "1", linha("id_agrupamento"))))

                    strDescricaoBanco = Trim(IIf(IsDBNull(linha("telefone")), "", linha("telefone")))
                    strFatdNumFax_Pstr = Trim(IIf(IsDBNull(linha("fax")), "", linha("fax")))
                    strCelular = Trim(IIf(IsDBNull(linha("celular")), "", linha("celular")))
                    strEmail = Trim(IIf(IsDBNull(linha("historico")), "", linha("historico")))
                    ' CNAE is passed to Str_Retira with ".", "/", "-" and space, then cut to its
                    ' first four characters.
                    strCodigoCnae = Strings.Left(Str_Retira(Trim(IIf(IsDBNull(linha("codigo_cnae")), "", linha("codigo_cnae"))), "./- ", ""), 4)
                    strNomeUtilizadoFaturamento = Trim(IIf(IsDBNull(linha("agrupa_nome_uc")), "", linha("agrupa_nome_uc")))
                    strLacreMedidor = Trim(IIf(IsDBNull(linha("lacre")), "", linha("lacre")))

                    ' A null date becomes the string "1900-01-01", which is converted to Date. It
                    ' is later written back as '1900-01-01' through the yyyy-MM-dd format.
                    datCadastro = IIf(IsDBNull(linha("data_cadastro")), "1900-01-01", linha("data_cadastro"))
                    datLigacao = IIf(IsDBNull(linha("data_ligacao")), "1900-01-01", linha("data_ligacao"))
                    datContratoDem = IIf(IsDBNull(linha("data_contrato_demanda")), "1900-01-01", linha("data_contrato_demanda"))
                    datReligacao = IIf(IsDBNull(linha("data_religacao")), "1900-01-01", linha("data_religacao"))
                    datCorte = IIf(IsDBNull(linha("data_corte")), "1900-01-01", linha("data_corte"))
                    datDesligamento = IIf(IsDBNull(linha("data_desligamento")), "1900-01-01", linha("data_desligamento"))
                    dblRamal = IIf(IsDBNull(linha("id_ramal")), "0", linha("id_ramal"))
                    dblRAtuDeb = IIf(IsDBNull(linha("id_medidor")), "0", linha("id_medidor"))
                    ' The meter number is read as a Double and later written as the `num` text of
                    ' `uc_faturamento`.
                    dblRAnoAnt = IIf(IsDBNull(linha("numero_medidor")), "0", linha("numero_medidor"))

                    'OS 770 contrato demanda
                    dblDemandaContratada = IIf(IsDBNull(linha("demanda_contratada")), "0", linha("demanda_contratada"))
                    dblDemandaPonta = IIf(IsDBNull(linha("demanda_contratada_ponta")), "0", linha("demanda_contratada_ponta"))
                    dblDemandaFP = IIf(IsDBNull(linha("demanda_contratada_fp")), "0", linha("demanda_contratada_fp"))

                    dblPerdas = IIf(IsDBNull(linha("perdas")), "0", linha("perdas"))
                    dblUltimaLeituraKwh = IIf(IsDBNull(linha("ultima_leitura_kwh")), "0", linha("ultima_leitura_kwh"))

                    dblConjugeFatura = IIf(IsDBNull(linha("conjuge_fatura")), "0", linha("conjuge_fatura"))

                    ' CDbl turns a null coordinate into 0. The check below writes that 0 as the
                    ' quoted '0.000000' instead of a bare number.
                    strLatitude = CDbl(IIf(IsDBNull(linha("latitude")), "0", linha("latitude")))
                    strLongitude = CDbl(IIf(IsDBNull(linha("longitude")), "0", linha("longitude")))

                    strNumeroCaixa = Trim(IIf(IsDBNull(linha("numero_caixa")), "", linha("numero_caixa")))

#Region "mysql_uc_faturamento"

                    ' Builds only the column list of a MySQL `INSERT ... SET` statement. The
                    ' INSERT keyword and table name are added just before execution.
                    strSQL = ""
                    ' The source row's id goes into `id`, id_antigo goes into `unid_id` and the
                    ' consumer id goes into `cons_id`.
                    strSQL = strSQL & "id = " & lngIdOriginal & ", "
                    strSQL = strSQL & "unid_id = " & lngUnidAux & ", "
                    strSQL = strSQL & "cons_id = " & lngId & ", "
                    ' Each branch writes the same digits that the slice would give. A "999" zone,
                    ' "99" book or "999999" account is written as that literal.
                    If Strings.Left(bZLC, 3) <> "999" Then
                        strSQL = strSQL & "zona = '" & TextoSql(Strings.Left(bZLC, 3)) & "', "
                    Else
                        strSQL = strSQL & "zona = '999', "
                    End If
                    If Strings.Right(Strings.Left(bZLC, 5), 2) <> "99" Then
                        strSQL = strSQL & "livro = '" & TextoSql(Strings.Right(Strings.Left(bZLC, 5), 2)) & "', "
                    Else
                        strSQL = strSQL & "livro = '99', "
                    End If
                    If Strings.Right(bZLC, 6) <> "999999" Then
                        strSQL = strSQL & "conta = '" & TextoSql(Strings.Right(bZLC, 6)) & "', "
                    Else
                        strSQL = strSQL & "conta = '999999', "
                    End If

                    ' lngRota holds 9999 when the source route was null or zero, and "9999" is
                    ' compared numerically. For PRITAVEX the route is 20, then the last two route
                    ' digits, then the four-digit sequence: route 315 with sequence 42 gives
                    ' 20150042. Other companies write the raw route to both caderno and rota, and
                    ' the raw sequence. Without a route, rota is eight nines.
                    If lngRota <> "9999" Then
                        If gstrEmpresa_Sigla = "PRITAVEX" Then
                            lngCodRota = 20
                            strSQL = strSQL & "rota = '" & VB6.Format(lngCodRota, "00") & VB6.Format(Strings.Right(lngRota, 2), "00") & VB6.Format(lngSequencialLC, "0000") & "', "
                        Else
                            strSQL = strSQL & "caderno = '" & lngRota & "',"
                            strSQL = strSQL & "rota = '" & lngRota & "',"
                            strSQL = strSQL & "sequencia ='" & lngSequencialLC & "',"
                        End If
                    Else
                        strSQL = strSQL & "rota = '99999999', "
                    End If

                    ' Fixed value written for every imported unit.
                    strSQL = strSQL & "luz_todos = 'N', "

                    ' pagto_duvidoso receives the source pagamento_duvidoso value that was read
                    ' into lngIluminacaoPub.
                    strSQL = strSQL & "pagto_duvidoso = " & lngIluminacaoPub & ", "

                    ' The bank column holds whatever BuscaIdBancoMelreLia returns for the source
                    ' id_banco, quoted as text.
                    strSQL = strSQL & "banco    = '" & BuscaIdBancoMelreLia(lngIdBanco) & "', "
                    strSQL = strSQL & "agenc    = '" & TextoSql(strAgenc) & "', "
                    strSQL = strSQL & "cc       = '" & TextoSql(strFatdPfCC_origem) & "', "

                    ' For group B, grupo is the first two characters of the tariff class text, and
                    ' ta is "01" plus those two characters plus a suffix. For group A both are
                    ' fixed values. For any other group neither column is written.
                    If strCodGrupo_Pstr = "B" Then
                        strSQL = strSQL & "grupo    = '" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "', "

                        ' Only B3 picks a suffix by text. The first matching phrase wins, in the
                        ' order municipal, estadual, federal, Tração elétrica, Água, esgoto e
                        ' saneamento. For example, "B3 Poder público municipal" gives ta '01B334',
                        ' and "B1 Residencial" gives '01B100'.
                        Select Case Strings.Left(Trim(strDescricaoClasseTarifaria), 2)
                            Case "B3"
                                If InStr(1, strDescricaoClasseTarifaria, "municipal") > 0 Then
                                    strSQL = strSQL & "ta       = '01" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "34', "
                                ElseIf InStr(1, strDescricaoClasseTarifaria, "estadual") > 0 Then
                                    strSQL = strSQL & "ta       = '01" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "35', "
                                ElseIf InStr(1, strDescricaoClasseTarifaria, "federal") > 0 Then
                                    strSQL = strSQL & "ta       = '01" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "36', "
                                ElseIf InStr(1, strDescricaoClasseTarifaria, "Tração elétrica") > 0 Then
                                    strSQL = strSQL & "ta       = '01" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "37', "
                                ElseIf InStr(1, strDescricaoClasseTarifaria, "Água, esgoto e saneamento") > 0 Then
                                    strSQL = strSQL & "ta       = '01" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "38', "
                                Else
                                    strSQL = strSQL & "ta       = '01" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "00', "
                                End If

                            Case Else
                                strSQL = strSQL & "ta       = '01" & TextoSql(Strings.Left(Trim(strDescricaoClasseTarifaria), 2)) & "00', "
                        End Select

                    ElseIf strCodGrupo_Pstr = "A" Then
                        strSQL = strSQL & "grupo    = 'A4', "
                        strSQL = strSQL & "ta       = '01A400', "
                    End If

                    ' The class id is padded to four digits, so class 5 is written as '0005'.
                    strSQL = strSQL & "clas = '" & VB6.Format(lngClasse, "0000") & "', "
                    strSQL = strSQL & "fase     = '" & TextoSql(strTipoLigacao) & "', "
                    strSQL = strSQL & "situacao = '" & TextoSql(rdPGCONT) & "', "
                    ' The flag is inverted here: ilum is 'S' when isento_iluminacao is 0 and 'N'
                    ' for any other value.
                    strSQL = strSQL & "ilum     = '" & IIf(lngIsentoIluminacao = 0, "S", "N") & "', "
                    strSQL = strSQL & "tensao   = '" & TextoSql(strValorTensao) & "', "
                    strSQL = strSQL & "faselig  = '" & TextoSql(strFaseLigacao) & "', "
                    ' Address and city ids are written unquoted as numbers. A null id from the
                    ' source is written as 0.
                    strSQL = strSQL & "codend     = " & lngEndereco & ", "
                    strSQL = strSQL & "uf         = '" & TextoSql(UFFiscal) & "', "
                    strSQL = strSQL & "cep        = '" & TextoSql(CepFiscal) & "', "
                    strSQL = strSQL & "codcidade  = " & lngCidade & ", "
                    strSQL = strSQL & "cidade     = '" & TextoSql(CidadeFiscal) & "', "
                    strSQL = strSQL & "distrito   = '" & TextoSql(DistritoFiscal) & "', "
                    strSQL = strSQL & "bairro     = '" & TextoSql(BairroFiscal) & "', "
                    strSQL = strSQL & "end        = '" & TextoSql(EnderecoFiscal) & "', "
                    strSQL = strSQL & "numero     = '" & TextoSql(NumeroEndFiscal) & "', "
                    strSQL = strSQL & "complement = '" & TextoSql(ComplementoEndFiscal) & "', "
                    strSQL = strSQL & "quadra     = '" & TextoSql(QuadraFiscal) & "', "
                    strSQL = strSQL & "lote       = '" & TextoSql(LoteFiscal) & "', "

                    strValorRetorno = 0

                    ' Delivery is flagged only when a delivery address id exists and the joined
                    ' city, district, street, number and complement differ from the fiscal ones.
                    ' An identical delivery address gives 0.
                    If lngEnderecoEntrega > 0 Then
                        If CidadeEnt & BairroEnt & EnderecoEnt & NumeroEndEnt & ComplementoEndEnt <> CidadeFiscal & BairroFiscal & EnderecoFiscal & NumeroEndFiscal & ComplementoEndFiscal Then

                            strValorRetorno = 1

                        Else
                            strValorRetorno = 0
                        End If

                    Else
                        strValorRetorno = 0
                    End If

                    strSQL = strSQL & "entrega = " & CStr(strValorRetorno) & ", "
                    strSQL = strSQL & "codend_entrega = " & lngEnderecoEntrega & ", "

                    strSQL = strSQL & "uf_entrega     = '" & TextoSql(UFEnt) & "', "
                    strSQL = strSQL & "cep_entrega    = '" & TextoSql(CepEnt) & "', "
                    strSQL = strSQL & "cid_entrega    = '" & TextoSql(CidadeEnt) & "', "
                    strSQL = strSQL & "dis_entrega    = '" & TextoSql(DistritoEnt) & "', "
                    strSQL = strSQL & "bai_entrega    = '" & TextoSql(BairroEnt) & "', "
                    strSQL = strSQL & "end_entrega    = '" & TextoSql(EnderecoEnt) & "', "
                    strSQL = strSQL & "num_entrega    = '" & TextoSql(NumeroEndEnt) & "', "
                    strSQL = strSQL & "compl_entrega  = '" & TextoSql(ComplementoEndEnt) & "', "
                    strSQL = strSQL & "qua_entrega    = '" & TextoSql(QuadraEnt) & "', "
                    strSQL = strSQL & "lot_entrega    = '" & TextoSql(LoteEnt) & "', "

                    ' Formats the due day to two digits, so a source day "5" is stored as '05'.
                    strSQL = strSQL & "diavenc        = '" & TextoSql(VB6.Format(strVencimento, "00")) & "', "
                    strSQL = strSQL & "cpf_cnpj       = '" & TextoSql(cpf_cnpj_pstr) & "', "
                    strSQL = strSQL & "rg             = '" & TextoSql(rg) & "', "
                    strSQL = strSQL & "insc           = '" & TextoSql(insc_pstr) & "', "
                    strSQL = strSQL & "pessoa         = '" & TextoSql(rlCliente) & "', "
                    strSQL = strSQL & "nome           = '" & TextoSql(nome_pstr) & "', "

                    strSQL = strSQL & "circuito       = '" & TextoSql(strConjunto) & "', "

                    strSQL = strSQL & "lacre          = '" & TextoSql(strLacreMedidor) & "', "

                    ' ap_saude is 'S' only when aparelho_saude equals exactly 1. Any other value,
                    ' including 0 from a null, gives 'N'.
                    strSQL = strSQL & "ap_saude       = '" & IIf(lngServidorPublico = 1, "S", "N") & "', "
                    strSQL = strSQL & "tp_ligacao     = '" & eventoleitura & "', "
                    strSQL = strSQL & "regiao         = '" & TextoSql(strCodRegiao) & "', "
                    strSQL = strSQL & "cnae           = '" & TextoSql(strCodigoCnae) & "', "
                    strSQL = strSQL & "num            = '" & dblRAnoAnt & "', "
                    strSQL = strSQL & "data_ligacao   = '" & VB6.Format(datLigacao, "yyyy-MM-dd") & "', "
                    strSQL = strSQL & "data_religacao = '" & VB6.Format(datReligacao, "yyyy-MM-dd") & "', "
                    strSQL = strSQL & "data_desligamento = '" & VB6.Format(datDesligamento, "yyyy-MM-dd") & "', "
                    ' data_entrada reuses the connection date. A unit without a connection date
                    ' gets 1900-01-01 in both columns.
                    strSQL = strSQL & "data_entrada = '" & VB6.Format(datLigacao, "yyyy-MM-dd") & "', "
                    strSQL = strSQL & "data_corte = '" & VB6.Format(datCorte, "yyyy-MM-dd") & "', "
                    strSQL = strSQL & "data_contrato_demanda = '" & VB6.Format(datContratoDem, "yyyy-MM-dd") & "', "
                    ' Converting a Double to text follows the current culture. A comma decimal
                    ' separator would break the SQL numeric literal, so it is replaced: 1234,5
                    ' becomes 1234.5.
                    strSQL = strSQL & "ultleit = " & Replace(dblUltimaLeituraKwh, ",", ".") & ", "


                    ' The `final` column receives the source losses value (perdas).
                    strSQL = strSQL & "final = " & Replace(dblPerdas, ",", ".") & ", "
                    strSQL = strSQL & "dem_contr_fp = " & Replace(dblDemandaFP, ",", ".") & ", "
                    strSQL = strSQL & "dem_contr_ponta = " & Replace(dblDemandaPonta, ",", ".") & ", "


                    strSQL = strSQL & "demanda_contr = " & Replace(dblDemandaContratada, ",", ".") & ", "

                    ' These flags are always 'N' (and sgdenvio is always 'P') for imported units.
                    ' Nothing from the source row affects them.
                    strSQL = strSQL & "res694 = 'N', "
                    strSQL = strSQL & "isento = 'N', "
                    strSQL = strSQL & "sgdenvio = 'P',"
                    strSQL = strSQL & "bx0402 = 'N', "
                    strSQL = strSQL & "comprovante_rural = 'N', "
                    strSQL = strSQL & "jul2010 = 'N', "
                    strSQL = strSQL & "estufa = 'N', "
                    strSQL = strSQL & "encargo = 'N', "
                    strSQL = strSQL & "flg_sazonal = 'N',"
                    strSQL = strSQL & "icms_demanda_lida = 'N', "
                    strSQL = strSQL & "icms_diferido = 'N', "
                    strSQL = strSQL & "icms_isento_demanda = 'N', "

                    ' The group code comes from BuscaIdAgrupaMelreLia, given the Val result of
                    ' id_agrupamento (1 when that column was null).
                    strSQL = strSQL & "agrupa = '" & BuscaIdAgrupaMelreLia(strNRAnterior) & "', "

                    strSQL = strSQL & "Conjuge_Fatura = " & Replace(dblConjugeFatura, ",", ".") & ", "

                    ' The text is compared with the number 0, so a missing coordinate is written
                    ' as the quoted '0.000000'. Any other value goes in as an unquoted number with
                    ' a dot decimal separator.
                    If strLatitude = 0 Then
                        strSQL = strSQL & "Latitude = '0.000000', "
                    Else
                        strSQL = strSQL & "Latitude = " & Replace(strLatitude, ",", ".") & ", "
                    End If

                    If strLongitude = 0 Then
                        strSQL = strSQL & "Longitude = '0.000000', "
                    Else
                        strSQL = strSQL & "Longitude = " & Replace(strLongitude, ",", ".") & ", "
                    End If

                    ' The last assignment ends the SET list, so it carries no trailing comma. Any
                    ' column added after it needs one.
                    strSQL = strSQL & "numero_caixa = '" & TextoSql(strNumeroCaixa) & "' "

#End Region

                    ok = True


                    ' Opens a transaction for this row only. Both inserts, the link-back and the
                    ' audit entry are committed together at the end of the iteration.
                    objExecAtualizaBancoDados.QUERY_NAME = "START TRANSACTION"
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    'inserisco alteração de cliente
                    objExecAtualizaBancoDados.QUERY_NAME = "INSERT INTO `uc_faturamento` SET " & strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' Counts inserted `uc_faturamento` rows on the step label. Non-numeric label
                    ' text restarts the count at 0 before adding 1.
                    lblRegEtapa(4).Text = VB6.Format(CDbl(IIf(IsNumeric(lblRegEtapa(4).Text), lblRegEtapa(4).Text, 0)) + 1, "#0")


                    'consulto o id da inserção da unidade consumidora
                    objAtualizaBancoDados.QUERY_NAME = "SELECT LAST_INSERT_ID() "
                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' If no row comes back, the `unidade_consumidora` insert and the link-back are
                    ' skipped. The audit and commit still run with lngUnidId as read from the
                    ' source row.
                    If dt1.Rows.Count > 0 Then

                        ' A null result gives 0.
                        lngUnidId = IIf(IsDBNull(dt1.Rows(0).Item(0)), 0, dt1.Rows(0).Item(0))

                        strSQL = ""
                        strSQL = strSQL & "INSERT INTO `unidade_consumidora` SET "
                        strSQL = strSQL & "grupo      = '" & TextoSql(strCodGrupo_Pstr) & "', "
                        strSQL = strSQL & "unid_id    =  " & lngUnidId & ", "
                        strSQL = strSQL & "cons_id    =  " & lngId & ", "
                        strSQL = strSQL & "nome       = '" & TextoSql(nome_pstr) & "', "
                        strSQL = strSQL & "cpf_cnpj   = '" & TextoSql(cpf_cnpj_pstr) & "', "
                        strSQL = strSQL & "situacao   = '" & TextoSql(rdPGCONT) & "', "
                        strSQL = strSQL & "codend     = " & lngEndereco & ", "
                        strSQL = strSQL & "uf         = '" & TextoSql(UFFiscal) & "', "
                        strSQL = strSQL & "cep        = '" & TextoSql(CepFiscal) & "', "
                        strSQL = strSQL & "cidade     = '" & TextoSql(CidadeFiscal) & "', "
                        strSQL = strSQL & "distrito   = '" & TextoSql(DistritoFiscal) & "', "
                        strSQL = strSQL & "bairro     = '" & TextoSql(BairroFiscal) & "', "
                        strSQL = strSQL & "end        = '" & TextoSql(EnderecoFiscal) & "', "
                        strSQL = strSQL & "numero     = '" & TextoSql(NumeroEndFiscal) & "', "
                        strSQL = strSQL & "complement = '" & TextoSql(ComplementoEndFiscal) & "', "
                        strSQL = strSQL & "quadra     = '" & TextoSql(QuadraFiscal) & "', "
                        strSQL = strSQL & "lote       = '" & TextoSql(LoteFiscal) & "', "
                        strSQL = strSQL & "diavenc    = '" & TextoSql(VB6.Format(strVencimento, "00")) & "', "
                        strSQL = strSQL & "regiao     = '" & TextoSql(strCodRegiao) & "', "
                        strSQL = strSQL & "dt_ligacao   = '" & VB6.Format(datLigacao, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "dt_religacao = '" & VB6.Format(datReligacao, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "dt_desligamento = '" & VB6.Format(datDesligamento, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "dt_entrada = '" & VB6.Format(datLigacao, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "dt_corte = '" & VB6.Format(datCorte, "yyyy-MM-dd") & "', "

                        ' rota_numero keeps the last two digits of the route padded to four. Route
                        ' 315 gives "0315", then "15", and route 7 gives "07". Sequence 42 becomes
                        ' "0042". A missing route writes '9999' to both columns.
                        If lngRota <> "9999" Then
                            strSQL = strSQL & "rota_numero    = '" & Strings.Right(VB6.Format(lngRota, "0000"), 2) & "', "
                            strSQL = strSQL & "rota_sequencia = '" & VB6.Format(lngSequencialLC, "0000") & "', "
                        Else
                            strSQL = strSQL & "rota_numero    = '9999', "
                            strSQL = strSQL & "rota_sequencia = '9999', "
                        End If

                        ' Repeats the zone/book/account split used for `uc_faturamento`, so both
                        ' tables hold the same codes. conta closes the SET list without a comma.
                        If Strings.Left(bZLC, 3) <> "999" Then
                            strSQL = strSQL & "zona = '" & TextoSql(Strings.Left(bZLC, 3)) & "', "
                        Else
                            strSQL = strSQL & "zona = '999', "
                        End If
                        If Strings.Right(Strings.Left(bZLC, 5), 2) <> "99" Then
                            strSQL = strSQL & "livro = '" & TextoSql(Strings.Right(Strings.Left(bZLC, 5), 2)) & "', "
                        Else
                            strSQL = strSQL & "livro = '99', "
                        End If
                        If Strings.Right(bZLC, 6) <> "999999" Then
                            strSQL = strSQL & "conta = '" & TextoSql(Strings.Right(bZLC, 6)) & "' "
                        Else
                            strSQL = strSQL & "conta = '999999' "
                        End If

                        objExecAtualizaBancoDados.QUERY_NAME = strSQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        ' Passes the new unit id along with the source row id. The opening query
                        ' excludes source rows whose unid_id_fatwin matches an existing unit, so
                        ' later runs skip this row only when that column ends up holding the new
                        ' id.
                        Call AtualizaUnidIdLC(lngUnidId, lngIdOriginal)

                    End If

                    ' Records the inclusion with the group code. This runs inside the same
                    ' transaction as the inserts.
                    Call InsereAuditoriaUnidadeConsumidora(lngUnidId, strCodGrupo_Pstr, "INCLUIDO")

                    ' Commits this row. Rows committed earlier are not undone if a later row
                    ' fails.
                    objExecAtualizaBancoDados.QUERY_NAME = "COMMIT"
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " NOVAS UNIDADES CONSUMIDORAS ")

                Next

            End If

        Catch ex As Exception

            ' Rolls back only when the exception came from the MySQL.Data provider. Any other
            ' exception is rethrown without a ROLLBACK being issued.
            If UCase(Err.Source) = "MYSQL.DATA" Then

                objExecAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            End If

            ' Wraps the error with the routine name and keeps the original as InnerException for
            ' the caller.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa005" & vbNullString, ex)

        End Try

    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted MySQL literal, and turns Nothing into an empty string.
    ''' Backslashes are doubled before quotes are escaped; the reverse order would double the
    ''' backslash just added for each quote. For example, O'Brien becomes O\'Brien and a\b becomes
    ''' a\\b.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "\'")
    End Function

#End Region

End Class
