' Fills a temporary table of group-B invoices for the NF3e export, one row per invoice of the
' month chosen in dtpMesAno. GeraFaturaGrupoB first asks repositorioTempFaturaNF3EB for invoices
' already flagged as sent and joins their NUMNF values into a comma list. It then builds a SQL
' filter fragment that excludes that list, keeps only the grid-selected NUMNF values and limits
' the result to group B. The fragment goes to either the nf or the nftransicao repository, chosen
' by chkNfTrans or the astrTabela argument. Each returned row is normalised into the single shared
' objDadosNF3e entity and written with lInsert; after the loop come twelve lUpdate calls and, for
' transition data, one lUpdate_1. The order matters: the sent-list must exist before the query is
' built, and the lDelete calls run before any insert.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one temporary row for each group-B invoice of the chosen month and reports progress
    ''' on lblInfo, lblPerc and ProgressBar. aintSegVia chooses the header of the invoice message: 1
    ''' and 2 add a fixed first line, and any other value adds none. When aintSegVia is above zero,
    ''' astrMesAno replaces the picker as the billing year-month. A non-empty astrTabela overrides
    ''' the table that chkNfTrans would choose. Exceptions never leave the method, because the Catch
    ''' at the end turns them into a message box.
    ''' </summary>
    Sub GeraFaturaGrupoB(ByVal aintSegVia As Short,
                          Optional ByVal astrMesAno As String = "",
                          Optional ByVal adblNumNf As Double = 0,
                          Optional ByVal aintBarras As Short = 0,
                          Optional ByVal astrTabela As String = "")

        Dim aintAnoRef As Integer
        Dim adblCodNf As Double
        Dim adblCfop As Double
        Dim astrZona As String
        Dim astrLivro As String
        Dim astrConta As String
        Dim astrRota As String
        Dim aintUnid_id As Integer
        Dim aintCons_id As Integer
        Dim adblValortot As Double
        Dim adblValorLiq As Double
        Dim astrCodClas As String
        Dim adblDataVenc As Date
        Dim astrBanident As String
        Dim astrBanco_fatur As String
        Dim astrMesAnoNf As String
        Dim aintMesAnoRef As Integer
        Dim astrAnoMes_Fat As String
        Dim adatDataApr As Date
        Dim adatDataEm As Date
        Dim adatDataProxLeit As Date
        Dim adatDataLeit As Date
        Dim adatDataLeitAnt As Date
        Dim astrFase As String
        Dim astrTa As String
        Dim astrTensao As String
        Dim astrCodHash As String
        Dim astrInfoTec As String
        Dim astrItemImposto As String
        Dim aintNSU As Integer
        Dim astrCodbarra As String
        Dim astrDvCodBarra As String
        Dim astrDescClasse As String
        Dim astrNumHidr As String
        Dim adblConstHidr As Double
        Dim astrMsgBandeira As String
        Dim astrLinhaDigitavel As String
        Dim strCpfCnpj As String
        Dim strIeRg As String
        Dim strCpf As String
        Dim strAgenc As String
        Dim strCC As String
        Dim strNomeCntr As String
        Dim strCidade As String
        Dim strDistrito As String
        Dim strBairro As String
        Dim strRua As String
        Dim strNumero As String
        Dim strComplement As String
        Dim strCep As String
        Dim strUf As String
        Dim strLote As String
        Dim strQuadra As String
        Dim aintEntrega As Integer
        Dim strCidEnt As String
        Dim strDisEnt As String
        Dim strBaiEnt As String
        Dim strEndEnt As String
        Dim strNumEnt As String
        Dim strComplEnt As String
        Dim strCepEnt As String
        Dim strUfEnt As String
        Dim strLoteEnt As String
        Dim strQuadraEnt As String
        Dim strGrupo As String
        Dim strRegiaoUc As String
        Dim aintFatNomeCliente As Integer
        Dim aintNumConta As Integer
        Dim astrNomeCliente As String
        Dim astrNomeConjuge As String
        Dim strCepCliente As String
        Dim strUfCliente As String
        Dim strCpfClient As String
        Dim strIeClient As String
        Dim strRgClient As String
        Dim adblLeitAtual As Double
        Dim adblLeitAnterior As Double
        Dim adblKwhFaturado As Double
        Dim adblKwhLido As Double
        Dim adblKwhResiduo As Double
        Dim adblValorConsumo As Double
        Dim intNumDiasConsumo As Integer
        Dim curVlrDiarioConsumo As Double
        Dim adblMediaConsumoDiario As Double
        Dim adblMaiorKWH As Double
        Dim adblMenorKWH As Double
        Dim adblMediaKWH As Double
        Dim strMesMaiorKWH As String
        Dim strMesMenorKWH As String
        Dim aintMicroGeracao As Short
        Dim adblLeitRevAtual As Double
        Dim adblLeitRevAnterior As Double
        Dim adblKWHRevenLido As Double
        Dim adblKWHRevenRes As Double
        Dim adblKwhRevenFat As Double
        Dim adblLeitIrrAtual As Double
        Dim adblLeitIrrAnter As Double
        Dim adblKwhIrrLido As Double
        Dim adblKwhIrrFat As Double
        Dim aintIrrigacaoAqui As Short
        Dim intTarifaBranca As Short
        Dim dblLeitAntPonta As Double
        Dim dblLeitAtualPonta As Double
        Dim dblLeitAntInter As Double
        Dim dblLeitAtualInter As Double
        Dim dblLeitAntForaP As Double
        Dim dblLeitAtualForaP As Double
        Dim dblKwhResPonta As Double
        Dim dblKwhResInter As Double
        Dim dblKwhResFOraP As Double
        Dim dblKwhConsPonta As Double
        Dim dblKwhConsInter As Double
        Dim dblKwhConsFOraP As Double
        Dim aprdBasIcm As Double
        Dim aprdAlqIcm As Double
        Dim aprdValorIcm As Double
        Dim adblBaseIcmsCDE As Double
        Dim adblAliqRemuneraCDE As Double
        Dim adblIcmsRemunerCDE As Double
        Dim aprdBasPiscofins As Double
        Dim adblAliqPIS As Double
        Dim adblVlrPIS As Double
        Dim aprdBasCofins As Double
        Dim adblAliqCofins As Double
        Dim adblVlrCofins As Double
        Dim adblDec_Meta As Double
        Dim adblDec_Real As Double
        Dim adblFec_Meta As Double
        Dim adblFec_Real As Double
        Dim adblDic_Meta As Double
        Dim adblDic_Real As Double
        Dim adblFic_Meta As Double
        Dim adblFic_Real As Double
        Dim adblDmic_Meta As Double
        Dim adblDmic_Real As Double
        Dim strRefIndicador As String
        Dim adblVlrConsTrib As Double
        Dim adblBaseIcms As Double
        Dim adblVlrIcmsTotal As Double
        Dim adblRetIrpj As Double
        Dim adblRetPis As Double
        Dim adblRetCsll As Double
        Dim adblRetCofins As Double
        Dim adblCompEnergia As Double
        Dim adblCompTransmissao As Double
        Dim adblCompDistr As Double
        Dim adblCompEncargSetor As Double
        Dim strOcorrencia As String
        Dim strMensagem As String
        Dim strMsgFatura As String
        Dim strMsgNfOrigem As String
        Dim strMsgBaixaRenda As String
        Dim intI As Integer
        Dim adblValor As Double
        Dim aintBandeira As Integer
        Dim datDataVigBandeira As DateTime
        Dim astrAnoMesFatura As String
        Dim adatDataVenc As Date
        Dim aintConjugeFatura As Short
        Dim dblSaldoAcum As Double
        Dim strSql As String
        Dim strNf3ePesq As String
        ' Late-bound holder used twice: first for the already-sent rows from Select_7, then for
        ' the invoice rows from the chosen repository. Count and For Each on it are resolved at
        ' run time, so a wrong element type only fails when the loop casts it.
        Dim adtb_NF3eMov As Object
        ' Late-bound result of the GD compensation query, replaced on each row whose
        ' micro-generation flag is 1.
        Dim objDadosItemFtr1 As Object
        ' One filter entity is reused for every row's GD query. Only ZONA, LIVRO, CONTA, CONS_ID
        ' and UNID_ID are set, each time with the current row's keys.
        Dim objDadosGDCompens As New ENTIDADE.entidadeGDCompensacao
        Dim objEntidadeGDCompens As New BLL.Repositorio.repositorioGDCompensacao

        ' Query holders for the two invoice sources. Only their TA property is set, and it carries
        ' the SQL filter fragment built below, not a value from a row.
        Dim objPesqUC As New ENTIDADE.entidadeNf
        Dim objEntidadeUC As New BLL.Repositorio.repositorioNf
        Dim objPesqUC_Trans As New ENTIDADE.entidadeNfTransicao
        Dim objEntidadeUC_Trans As New BLL.Repositorio.repositorioNfTransicao
        ' The same instance is first the filter for Select_7 and the lDelete calls, then the row
        ' buffer for every lInsert, and finally the argument of lUpdate and lUpdate_1. Any
        ' property that one stage does not reassign keeps the value left by the previous stage or
        ' row.
        Dim objDadosNF3e As New ENTIDADE.entidadeTempFaturaNF3EB
        Dim objEntidadeNF3e As New BLL.Repositorio.repositorioTempFaturaNF3EB

        ' Counts the inserts made in the nf branch; the transition branch leaves it untouched.
        Dim dblQtdNotas As Double = 0

        ' Month and year of the picker as strings, for example "07" and the four-digit year. When
        ' chkIP is checked, strMesRef is moved forward below.
        Dim strMesRef As String = VB6.Format(Me.dtpMesAno.Value, "MM")
        Dim strAnoRef As String = VB6.Format(Me.dtpMesAno.Value, "yyyy")

        Dim objDadosUC As ENTIDADE.entidadeNf
        Dim objDadosUC_Trans As ENTIDADE.entidadeNfTransicao

        Try
            ' Both sent flags are set to True before Select_7 runs. Select_7 receives this object
            ' as its filter, so the flags and MESANOREF decide which invoices count as already
            ' sent.
            objDadosNF3e.ENVIADONF3E = True
            objDadosNF3e.REENVIADONF3E = True

            ' With chkIP checked, the sent-list is looked up for the month after the picker.
            ' Without it, the picker month itself is used.
            If chkIP.Checked Then
                ' strMesRef is a string compared with the number 12. VB converts it for the
                ' comparison, so "12" matches and "11" does not.
                If strMesRef = 12 Then
                    strMesRef = "01"
                    ' December wraps to month "01" of the next year. The + binds tighter than &,
                    ' so the year is incremented first and "01" is appended after, giving year Y
                    ' as the number (Y+1)01.
                    objDadosNF3e.MESANOREF = CInt(CDbl(strAnoRef) + 1 & strMesRef)
                Else
                    ' Other months step by one with two-digit padding: "07" becomes Format(8,
                    ' "00") = "08", which is then appended to the unchanged year.
                    strMesRef = VB6.Format(CDbl(strMesRef) + 1, "00")
                    objDadosNF3e.MESANOREF = CInt(strAnoRef & strMesRef)
                End If
            Else
                ' Without chkIP, the picker date is formatted yyyyMM and converted to Integer.
                objDadosNF3e.MESANOREF = CInt(VB6.Format(Me.dtpMesAno.Value, "yyyyMM"))

            End If

            'Objetos para gerar NF3e para UC com movimentação
            adtb_NF3eMov = objEntidadeNF3e.Select_7(objDadosNF3e)

            ' An empty sent-list leaves strNf3ePesq empty. The NOT IN clause below is then
            ' skipped, and lUpdate later receives an empty list.
            If adtb_NF3eMov.Count <> 0 Then
                'coloca todas as UC que foram gravadas na pesquisa de movimentação em uma lista
                strNf3ePesq = String.Empty
                For Each objDadoNf3eMov As ENTIDADE.entidadeTempFaturaNF3EB In adtb_NF3eMov
                    ' Each NUMNF is followed by a comma. NUMNF 101 and 102 give "101,102,", and
                    ' the Remove below cuts the final comma so the list can go inside IN ( ).
                    strNf3ePesq += Convert.ToString(objDadoNf3eMov.NUMNF) & ","
                Next

                'remove a última virgula da variável
                strNf3ePesq = strNf3ePesq.Remove(strNf3ePesq.Length - 1)
            Else
                'vazio pois não há o que pesquisar no select do arquivo XML
                strNf3ePesq = String.Empty
            End If

            ' Reads the default invoice message from configuration. A blank result or the text
            ' "-1" is treated as no message, so the message fallback below becomes empty.
            strMsgFatura = GetConfig("fatura.mensagem", Nothing, Nothing, "")
            If Len(Trim(strMsgFatura)) = 0 Or strMsgFatura = "-1" Then
                strMsgFatura = ""
            End If


            ' Due date passed to the low-income and review lookups. It is the UltimoDiaMes result,
            ' a slash and the picker's MM/yyyy, joined as text and converted to Date by the
            ' current culture. The conversion therefore needs a culture that reads the day first.
            adatDataVenc = UltimoDiaMes(Me.dtpMesAno.Value.Month, Me.dtpMesAno.Value.Year) & "/" & VB6.Format(Me.dtpMesAno.Value, "MM/yyyy")
            ' Form-level fields. The table defaults to nftransicao when chkNfTrans is checked and
            ' to nf otherwise, and the group is fixed at B.
            istrTabela = IIf(chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")
            istrGrupo = "B"

            ' A non-empty astrTabela wins over the checkbox. This is the only way to reach a
            ' branch whose table disagrees with the state of chkNfTrans.
            If astrTabela <> "" Then
                istrTabela = astrTabela
            End If
            ' For second copies and statements, the caller's astrMesAno must already be in yyyyMM
            ' form. astrAnoMesFatura is cut by Mid position and pasted straight into the SQL.
            If aintSegVia > 0 Then
                astrAnoMesFatura = astrMesAno
            Else
                astrAnoMesFatura = VB6.Format(Me.dtpMesAno.Value, "yyyyMM")
            End If

            ' DoEvents lets the label repaint before the long query runs on the UI thread.
            Me.lblInfo.Text = "Aguarde, buscando as faturas..."
            Application.DoEvents()

            ' strSql starts as Nothing, which & treats as empty. Every piece begins with AND, so
            ' the text is a filter fragment rather than a whole statement. ANOMES_FAT is compared
            ' without quotes, as a number.
            strSql = strSql & "  AND FATURAS.ANOMES_FAT = " & astrAnoMesFatura & " " & Chr(13) & Chr(10)
            strSql = strSql & "  AND FATURAS.GRUPO = 'B' "

            'não carrega na query as UC que já foram transmitidas anteriormente
            If Not String.IsNullOrEmpty(strNf3ePesq) Then
                ' Leaves out invoices in the sent-list, so a second run for the same month skips
                ' what Select_7 reported.
                strSql = strSql & " AND FATURAS.NUMNF NOT IN (" & strNf3ePesq & ") "
            End If

            'carrega na query somente as UC selecionadas no grid
            If Not String.IsNullOrEmpty(listNF3eSelecionada) Then
                ' listNF3eSelecionada is a form field expected to end in a comma. The trailing
                ' comma is removed in place, so the field must be rebuilt before each call;
                ' otherwise one more character is cut.
                listNF3eSelecionada = listNF3eSelecionada.Remove(listNF3eSelecionada.Length - 1)

                strSql = strSql & " AND FATURAS.NUMNF IN (" & listNF3eSelecionada & ") "
            End If

            ' For one specific company sigla, only billing UCs in state RJ are kept.
            If gstrEmpresa_Sigla = "ALNETO" Then
                strSql = strSql & " AND UC_FATURAMENTO.UF = 'RJ' "
            End If

            ' ToUpper makes the table check case-insensitive. A table other than nf or nftransicao
            ' can only come from astrTabela; it matches neither branch, and the method ends
            ' without writing anything.
            If istrTabela.ToUpper = "NF" Then
                objPesqUC.TA = strSql
                ' lDelete_1 receives the object while it still holds ENVIADONF3E and REENVIADONF3E
                ' True and the MESANOREF chosen above. This happens before the invoice query runs,
                ' and lDelete_1 is called even if that query returns nothing.
                lDelete_1(objDadosNF3e)
                ' From here on adtb_NF3eMov holds the invoice rows selected by the fragment, no
                ' longer the sent-list.
                adtb_NF3eMov = objEntidadeUC.SelectOthersTables_15(objPesqUC)
                If adtb_NF3eMov.Count <> 0 Then
                    Me.lblInfo.Text = "Aguarde, limpando dados temporários..."
                    Application.DoEvents()
                    ' Before lDelete, the flags go to False and MESANOREF goes back to the picker
                    ' month, even when chkIP moved it forward.
                    objDadosNF3e.ENVIADONF3E = False
                    objDadosNF3e.REENVIADONF3E = False
                    objDadosNF3e.MESANOREF = CInt(VB6.Format(Me.dtpMesAno.Value, "yyyyMM"))
                    lDelete(objDadosNF3e)

                    Me.lblInfo.Text = "Aguarde, gerando as faturas..."
                    Application.DoEvents()
                    ' Starts the progress bar at 0 with the row count as its maximum. Each
                    ' processed row below advances it by one.
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, adtb_NF3eMov.Count, "")
                    For Each objDadosUC In adtb_NF3eMov
                        ' IIf evaluates both of its arguments and only swaps DBNull for the
                        ' default. Numeric defaults written as strings, such as "0", are converted
                        ' implicitly to the variable's type.
                        adblCodNf = IIf(IsDBNull(objDadosUC.NUMNF), 0, objDadosUC.NUMNF)
                        adblCfop = IIf(IsDBNull(objDadosUC.CFOP), 0, objDadosUC.CFOP)
                        ' Zero padding: ZONA 7 gives "007", LIVRO 3 gives "03", CONTA 1234 gives
                        ' "001234", and ROTA is widened to nine digits. These padded strings are
                        ' the keys for the message, barcode and GD lookups.
                        astrZona = VB6.Format(IIf(IsDBNull(objDadosUC.ZONA), "0", objDadosUC.ZONA), "000")
                        astrLivro = VB6.Format(IIf(IsDBNull(objDadosUC.LIVRO), "0", objDadosUC.LIVRO), "00")
                        astrConta = VB6.Format(IIf(IsDBNull(objDadosUC.CONTA), "0", objDadosUC.CONTA), "000000")
                        astrRota = VB6.Format(IIf(IsDBNull(objDadosUC.ROTA), "0", objDadosUC.ROTA), "000000000")
                        ' UC and consumer ids are kept for the GD query, the consumption history
                        ' call and the document choice further down.
                        aintUnid_id = IIf(IsDBNull(objDadosUC.UNID_ID), "0", objDadosUC.UNID_ID)
                        aintCons_id = IIf(IsDBNull(objDadosUC.CONS_ID), "0", objDadosUC.CONS_ID)
                        adblValortot = IIf(IsDBNull(objDadosUC.VALORTOT), 0, objDadosUC.VALORTOT)
                        adblValorLiq = IIf(IsDBNull(objDadosUC.VALORLIQ), 0, objDadosUC.VALORLIQ)
                        ' CODCLAS is padded to four digits, so 510 becomes "0510". Its first one
                        ' or two characters select the class-specific messages below.
                        astrCodClas = VB6.Format(IIf(IsDBNull(objDadosUC.CODCLAS), "0", objDadosUC.CODCLAS), "0000")
                        ' Looks up the flag for the first day of the billing month. The date is
                        ' built as 01/MM/yyyy from characters 5-6 and 1-4 of the yyyyMM string and
                        ' parsed by CDate. datDataVigBandeira and the class code are passed along.
                        aintBandeira = moduleGlobal.BuscaBandeira(CDate("01/" & Mid(astrAnoMesFatura, 5, 2) & "/" & Mid(astrAnoMesFatura, 1, 4)), datDataVigBandeira, astrCodClas)
                        ' Missing dates default to the text 1900-01-01, converted to Date. If both
                        ' reading dates default, the count of consumption days below is zero.
                        adblDataVenc = IIf(IsDBNull(objDadosUC.DATAVENC), "1900-01-01", objDadosUC.DATAVENC)
                        astrBanident = IIf(IsDBNull(objDadosUC.BANIDENT), "", objDadosUC.BANIDENT)
                        astrBanco_fatur = IIf(IsDBNull(objDadosUC.BANCO_FATUR), "", objDadosUC.BANCO_FATUR)
                        astrMesAnoNf = IIf(IsDBNull(objDadosUC.MESANO), "", objDadosUC.MESANO)
                        astrAnoMes_Fat = IIf(IsDBNull(objDadosUC.MESANO), "", objDadosUC.ANOMES_FAT)
                        aintMesAnoRef = IIf(IsDBNull(objDadosUC.MESANO_REF), 0, objDadosUC.MESANO_REF)
                        adatDataApr = IIf(IsDBNull(objDadosUC.DATAAPR), "1900-01-01", objDadosUC.DATAAPR)
                        adatDataEm = IIf(IsDBNull(objDadosUC.DATAEM), "1900-01-01", objDadosUC.DATAEM)
                        adatDataProxLeit = IIf(IsDBNull(objDadosUC.DATAPROXLEIT), "1900-01-01", objDadosUC.DATAPROXLEIT)
                        adatDataLeit = IIf(IsDBNull(objDadosUC.DATALEIT), "1900-01-01", objDadosUC.DATALEIT)
                        adatDataLeitAnt = IIf(IsDBNull(objDadosUC.DATALEITANT), "1900-01-01", objDadosUC.DATALEITANT)
                        ' Defaults when the value is absent: phase "M", TA "01B100" and voltage
                        ' "220". Each is trimmed.
                        astrFase = Trim(IIf(IsDBNull(objDadosUC.FASE), "M", objDadosUC.FASE))
                        astrTa = Trim(IIf(IsDBNull(objDadosUC.TA), "01B100", objDadosUC.TA))
                        astrTensao = Trim(IIf(IsDBNull(objDadosUC.TENSAO), "220", objDadosUC.TENSAO))
                        astrCodHash = Trim(IIf(IsDBNull(objDadosUC.CODHASH), "", objDadosUC.CODHASH))
                        ' ITENSSERV is the coded item text that every BuscaVlrItem, BuscaValorItem
                        ' and BuscaRefItem call below reads by item code.
                        astrInfoTec = Trim(IIf(IsDBNull(objDadosUC.ITENSSERV), "", objDadosUC.ITENSSERV))
                        astrItemImposto = Trim(IIf(IsDBNull(objDadosUC.ITENSIMP), "", objDadosUC.ITENSIMP))
                        ' NSU defaults to 0. Only a positive NSU adds its line to the message.
                        aintNSU = IIf(IsDBNull(objDadosUC.NSU), "0", objDadosUC.NSU)
                        astrMsgBandeira = Trim(IIf(IsDBNull(objDadosUC.MENSAGEM_BANDEIRA), "", objDadosUC.MENSAGEM_BANDEIRA))
                        aintIrrigacaoAqui = IIf(IsDBNull(objDadosUC.IRRIGACAO_AQUICULTURA), "0", objDadosUC.IRRIGACAO_AQUICULTURA)
                        ' A micro-generation value of 1 is the only one that triggers the GD
                        ' balance lookup below.
                        aintMicroGeracao = IIf(IsDBNull(objDadosUC.MICRO_GERACAO), "0", objDadosUC.MICRO_GERACAO)

                        ' Reset for each row, so one row's origin text never reaches the next.
                        strMsgNfOrigem = ""

                        ' Classes whose code starts with 9 get the fixed social-tariff text, but
                        ' only when astrMesAno equals one of six fixed MM/yyyy values.
                        If Microsoft.VisualBasic.Left(astrCodClas, 1) = "9" Then

                            ' An empty astrMesAno is rebuilt from astrAnoMesFatura: characters
                            ' 5-6, a slash, then characters 1-4.
                            If Len(Trim(astrMesAno)) = 0 Then
                                astrMesAno = Mid(astrAnoMesFatura, 5, 2) & "/" & Mid(astrAnoMesFatura, 1, 4)
                            End If
                            If astrMesAno = "09/2010" Or astrMesAno = "10/2010" Or astrMesAno = "11/2010" Or astrMesAno = "12/2010" Or astrMesAno = "01/2011" Or astrMesAno = "02/2011" Then
                                strMsgNfOrigem = strMsgNfOrigem & "TARIFA SOCIAL DE ENERGIA ELETRICA PARA TODAS AS" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "FAMILIAS QUE ESTEJAM INSCRITAS NO CADASTRO UNICO" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "DE PROGRAMAS SOCIAIS, E SEUS MORADORES QUE" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "RECEBAM BENEFICIOS DE PRESTACAO DA ASSISTENCIA" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "SOCIAL CONFORME LEI Nº 12.212 DE 2010." & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "QUALQUER DUVIDA, FAVOR DIRIGIR-SE A " & gstrEmpresa_Sigla & "."
                            End If
                        End If

                        ' Fetches the low-income text for the picker month and this UC's zone,
                        ' book and account. For class prefixes 51 to 57 and 72, it is replaced by
                        ' the GetMsgRevCadastral result.
                        strMsgBaixaRenda = Trim(GetMsgBaixaRenda(VB6.Format(Me.dtpMesAno.Value, "yyyyMM"), astrZona, astrLivro, astrConta, adatDataVenc))
                        ' And binds tighter than Or, so the test reads as (51 to 57) or 72. "5301"
                        ' gives 53 and qualifies, while "0510" gives 05 and does not. For numeric
                        ' class codes, the padding guarantees two digits for CDbl.
                        If CDbl(Microsoft.VisualBasic.Left(astrCodClas, 2)) >= 51 And CDbl(Microsoft.VisualBasic.Left(astrCodClas, 2)) <= 57 Or CDbl(Microsoft.VisualBasic.Left(astrCodClas, 2)) = 72 Then
                            strMsgBaixaRenda = Trim(GetMsgRevCadastral(VB6.Format(Me.dtpMesAno.Value, "yyyyMM"), astrZona, astrLivro, astrConta, adatDataVenc))
                        End If

                        ' A non-empty low-income or review text replaces any social-tariff text.
                        ' The six 90-character Mid slices are joined without separators, so the
                        ' result is the first 540 characters. Mid past the end returns empty, so a
                        ' 100-character text comes out unchanged.
                        If strMsgBaixaRenda <> "" Then
                            strMsgNfOrigem = ""
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 1, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 91, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 181, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 271, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 361, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 451, 90)
                        End If

                        ' Message layout: SegVia 1 prefixes SEGUNDA VIA and 2 prefixes the
                        ' no-fiscal-value line. Next comes an NSU line when NSU > 0, padded to ten
                        ' digits (12345 gives "0000012345"). Last is the origin text if it is
                        ' non-blank, otherwise the configured invoice message.
                        If aintSegVia = 1 Then
                            strMensagem = "SEGUNDA VIA" & Chr(13) & Chr(10) & IIf(aintNSU > 0, "NSU: " & VB6.Format(aintNSU, "0000000000") & Chr(13) & Chr(10), "") & IIf(Trim(strMsgNfOrigem) <> "", strMsgNfOrigem, strMsgFatura)
                        ElseIf aintSegVia = 2 Then
                            strMensagem = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & Chr(13) & Chr(10) & IIf(aintNSU > 0, "NSU: " & VB6.Format(aintNSU, "0000000000") & Chr(13) & Chr(10), "") & IIf(Trim(strMsgNfOrigem) <> "", strMsgNfOrigem, strMsgFatura)
                        Else
                            ' Any other SegVia value, including 0, gets no header line.
                            strMensagem = IIf(aintNSU > 0, "NSU: " & VB6.Format(aintNSU, "0000000000") & Chr(13) & Chr(10), "") & IIf(Trim(strMsgNfOrigem) <> "", strMsgNfOrigem, strMsgFatura)
                        End If

                        ' In this branch the barcode is read from CODBARRA_IMAGEM.
                        astrCodbarra = Trim(IIf(IsDBNull(objDadosUC.CODBARRA_IMAGEM), "", objDadosUC.CODBARRA_IMAGEM))
                        astrDvCodBarra = Trim(IIf(IsDBNull(objDadosUC.DVCODBARRA), "", objDadosUC.DVCODBARRA))

                        ' A barcode is built only when the row has none and chkNfTrans is
                        ' unchecked. This branch runs with the box checked only when astrTabela
                        ' forced nf, and then no barcode is built. The empty Else keeps a stored
                        ' barcode. astrCodbarra and astrDvCodBarra are the variables later copied
                        ' to CODBARRA and DVCODBARRA.
                        If Len(astrCodbarra) = 0 And chkNfTrans.CheckState = CheckState.Unchecked Then
                            ModuloGlobal.MontaCodBarras(adblCodNf, astrMesAnoNf, adblValorLiq, astrZona, astrLivro, astrConta, astrCodbarra, astrDvCodBarra, adblDataVenc, astrLinhaDigitavel, "")
                        Else

                        End If

                        ' Region defaults to "U"; only "R" changes anything below.
                        strRegiaoUc = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.REGIAO), "U", objDadosUC.entidadeUCFATURAMENTO.REGIAO))

                        ' Class description, with " (RURAL)" appended only for classes starting
                        ' with 9 in region R.
                        astrDescClasse = Trim(IIf(IsDBNull(objDadosUC.entidadeCLASSE.DESCRICAO), "", objDadosUC.entidadeCLASSE.DESCRICAO)) & IIf(Microsoft.VisualBasic.Left(astrCodClas, 1) = "9", IIf(strRegiaoUc = "R", " (RURAL)", ""), "")

                        'Dados de hidrometração
                        astrNumHidr = Trim(IIf(IsDBNull(objDadosUC.NUM_MED), "", objDadosUC.NUM_MED))
                        ' Meter constant defaults to "0", converted to Double.
                        adblConstHidr = IIf(IsDBNull(objDadosUC.CONST_MED), "0", objDadosUC.CONST_MED)

                        'Pega o Cpf/Cnpj e inscrição das UC da leitura
                        strCpfCnpj = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.CGC), "", objDadosUC.entidadeCONSUM.CGC))
                        strIeRg = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.INSC), "", objDadosUC.entidadeCONSUM.INSC))
                        strCpf = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.RG), "", objDadosUC.entidadeUCFATURAMENTO.RG))
                        strAgenc = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.AGENC), "", objDadosUC.entidadeUCFATURAMENTO.AGENC))
                        strCC = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.CC), "", objDadosUC.entidadeUCFATURAMENTO.CC))
                        ' Name and address of the billing UC. Blank values become single spaces
                        ' when they are stored.
                        strNomeCntr = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.NOME), "", objDadosUC.entidadeUCFATURAMENTO.NOME))
                        strCidade = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.CIDADE), "", objDadosUC.entidadeUCFATURAMENTO.CIDADE))
                        strDistrito = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.DISTRITO), "", objDadosUC.entidadeUCFATURAMENTO.DISTRITO))
                        strBairro = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.BAIRRO), "", objDadosUC.entidadeUCFATURAMENTO.BAIRRO))
                        strRua = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.END), "", objDadosUC.entidadeUCFATURAMENTO.END))
                        strNumero = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.NUMERO), "", objDadosUC.entidadeUCFATURAMENTO.NUMERO))
                        strComplement = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.COMPLEMENT), "", objDadosUC.entidadeUCFATURAMENTO.COMPLEMENT))
                        strCep = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.CEP), "", objDadosUC.entidadeUCFATURAMENTO.CEP))
                        strUf = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.UF), "", objDadosUC.entidadeUCFATURAMENTO.UF))
                        strLote = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.LOTE), "", objDadosUC.entidadeUCFATURAMENTO.LOTE))
                        strQuadra = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.QUADRA), "", objDadosUC.entidadeUCFATURAMENTO.QUADRA))
                        ' ENTREGA defaults to 0. The delivery address fields below are copied
                        ' whatever its value.
                        aintEntrega = IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.ENTREGA), "0", objDadosUC.entidadeUCFATURAMENTO.ENTREGA)
                        strCidEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.CID_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.CID_ENTREGA))
                        strDisEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.DIS_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.DIS_ENTREGA))
                        strBaiEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.BAI_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.BAI_ENTREGA))
                        strEndEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.END_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.END_ENTREGA))
                        strNumEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.NUM_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.NUM_ENTREGA))
                        strComplEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                        strCepEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.CEP_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.CEP_ENTREGA))
                        strUfEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.UF_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.UF_ENTREGA))
                        strLoteEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.LOT_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.LOT_ENTREGA))
                        strQuadraEnt = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.QUA_ENTREGA), "", objDadosUC.entidadeUCFATURAMENTO.QUA_ENTREGA))
                        strGrupo = Trim(IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.GRUPO), "", objDadosUC.entidadeUCFATURAMENTO.GRUPO))
                        ' aintNumConta, the billing UC's CONS_ID, is compared with the row's
                        ' CONS_ID further down. When they differ, the consumer record supplies the
                        ' documents and the reference name.
                        aintFatNomeCliente = IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.UNID_ID), "0", objDadosUC.entidadeUCFATURAMENTO.UNID_ID)
                        aintNumConta = IIf(IsDBNull(objDadosUC.entidadeUCFATURAMENTO.CONS_ID), "0", objDadosUC.entidadeUCFATURAMENTO.CONS_ID)
                        astrNomeCliente = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.NOME), "", objDadosUC.entidadeCONSUM.NOME))
                        astrNomeConjuge = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.NOME_CONJUGE), "", objDadosUC.entidadeCONSUM.NOME_CONJUGE))

                        ' CONJUGE_FATURA has no DBNull check, so it must convert to Short;
                        ' otherwise the exception stops the whole run through the outer Catch. A
                        ' value of 0 blanks the spouse name.
                        aintConjugeFatura = CShort(objDadosUC.entidadeUCFATURAMENTO.CONJUGE_FATURA)
                        If aintConjugeFatura = 0 Then astrNomeConjuge = ""

                        'Somente traz saldo da Utilizaçao GD quando for assinante de origem, ou seja, quando aintMicroGeracao =1
                        If aintMicroGeracao = 1 Then
                            ' Fills the shared filter with this row's keys. The balances found are
                            ' summed with DBNull counted as 0, so 10.5 and 4.5 give 15.
                            objDadosGDCompens.ZONA = astrZona
                            objDadosGDCompens.LIVRO = astrLivro
                            objDadosGDCompens.CONTA = astrConta
                            objDadosGDCompens.CONS_ID = aintCons_id
                            objDadosGDCompens.UNID_ID = aintUnid_id

                            objDadosItemFtr1 = objEntidadeGDCompens.Select(objDadosGDCompens)
                            If objDadosItemFtr1.Count <> 0 Then
                                dblSaldoAcum = 0
                                For Each objGDCompens As ENTIDADE.entidadeGDCompensacao In objDadosItemFtr1
                                    dblSaldoAcum += IIf(IsDBNull(objGDCompens.SALDO_ATUAL), 0, objGDCompens.SALDO_ATUAL)
                                Next
                            Else
                                ' No GD rows, and also a micro-generation value other than 1, both
                                ' give a balance of 0.
                                dblSaldoAcum = Convert.ToDouble("0")
                            End If
                        Else
                            dblSaldoAcum = Convert.ToDouble("0")
                        End If

                        ' Consumer-record fields. CGC and INSC always come from strCpfClient and
                        ' the INSC/RG pair, and these also feed CPF_CNPJ and RG_IE when the
                        ' accounts differ.
                        strCepCliente = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.CEP), "", objDadosUC.entidadeCONSUM.CEP))
                        strUfCliente = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.UF), "", objDadosUC.entidadeCONSUM.UF))
                        strCpfClient = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.CGC), "", objDadosUC.entidadeCONSUM.CGC))
                        strIeClient = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.INSC), "", objDadosUC.entidadeCONSUM.INSC))
                        strRgClient = Trim(IIf(IsDBNull(objDadosUC.entidadeCONSUM.RG), "", objDadosUC.entidadeCONSUM.RG))

                        'Dados para Tarifa Branca
                        intTarifaBranca = CShort(IIf(IsDBNull(objDadosUC.TARIFA_BRANCA), 0, objDadosUC.TARIFA_BRANCA))
                        ' Per-period readings, residues and consumptions for the white tariff,
                        ' looked up by item code with an empty third argument. They are stored
                        ' even when TARIFA_BRANCA is not 1.
                        dblLeitAntPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990061", "")
                        dblLeitAtualPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990062", "")
                        dblLeitAntInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990063", "")
                        dblLeitAtualInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990064", "")
                        dblLeitAntForaP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990065", "")
                        dblLeitAtualForaP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990066", "")
                        dblKwhResPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990067", "")
                        dblKwhResInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990068", "")
                        dblKwhResFOraP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990069", "")
                        dblKwhConsPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302010190", "")
                        dblKwhConsInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302010290", "")
                        dblKwhConsFOraP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302010390", "")

                        ' Main readings, read and billed kWh, residue and consumption value, each
                        ' looked up by item code through BuscaVlrItem.
                        adblLeitAtual = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990039")
                        adblLeitAnterior = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990040")
                        adblKwhFaturado = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302010009")
                        adblKwhLido = moduleGlobal.BuscaVlrItem(astrInfoTec, "030201008")
                        adblKwhResiduo = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020998")
                        adblValorConsumo = moduleGlobal.BuscaVlrItem(astrInfoTec, "030202009")
                        ' With TARIFA_BRANCA 1, the three per-period consumptions are added to
                        ' both the consumption value and the billed kWh. For example, 100 plus 10,
                        ' 20 and 30 gives 160 in each.
                        If intTarifaBranca = 1 Then
                            adblValorConsumo = adblValorConsumo + dblKwhConsPonta + dblKwhConsInter + dblKwhConsFOraP
                            adblKwhFaturado = adblKwhFaturado + dblKwhConsPonta + dblKwhConsInter + dblKwhConsFOraP
                        End If
                        ' Days between the previous and current reading dates. Readings on the 1st
                        ' and the 31st of a month give 30. If both dates defaulted to 1900-01-01,
                        ' the result is 0, and the Double divisions below yield Infinity or NaN
                        ' instead of throwing.
                        intNumDiasConsumo = DateDiff(DateInterval.Day, adatDataLeitAnt, adatDataLeit)
                        ' Daily value is rounded to 2 places and daily kWh to 0 places through
                        ' Arredondar. For example, 150.00 over 30 days gives 5.00, and 300 kWh
                        ' gives 10.
                        curVlrDiarioConsumo = moduleGlobal.Arredondar(adblValorConsumo / intNumDiasConsumo, 2)
                        adblMediaConsumoDiario = moduleGlobal.Arredondar(adblKwhFaturado / intNumDiasConsumo, 0)

                        ' Passes the UC ids and the read kWh. The five trailing variables are the
                        ' values that go into MAIORCONSUMO, MESMAIORCONSUMO, MENORCONSUMO,
                        ' MESMENORCONSUMO and MEDIACONSUMO3MESES.
                        Call MaiorMenorMediaConsumos(aintUnid_id, aintCons_id, adblKwhLido, adblMaiorKWH, adblMenorKWH, adblMediaKWH, strMesMaiorKWH, strMesMenorKWH)

                        ' Reverse-flow and irrigation readings and kWh, each looked up by item
                        ' code.
                        adblLeitRevAtual = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990049")
                        adblLeitRevAnterior = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990050")
                        adblKwhRevenFat = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020995")
                        adblKWHRevenRes = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020997")
                        adblKWHRevenLido = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020996")
                        adblLeitIrrAtual = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990051")
                        adblLeitIrrAnter = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990052")
                        adblKwhIrrLido = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990053")
                        adblKwhIrrFat = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990054")

                        ' Tax bases, rates and amounts, looked up by item code and stored
                        ' unchanged in the BASE, ALIQ and VLR fields.
                        aprdBasIcm = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030001")
                        aprdAlqIcm = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030002")
                        aprdValorIcm = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030009")
                        adblBaseIcmsCDE = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030003")
                        adblAliqRemuneraCDE = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030013")
                        adblIcmsRemunerCDE = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030010")
                        aprdBasPiscofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020033")
                        adblAliqPIS = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990303")
                        adblVlrPIS = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020029")
                        aprdBasCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020034")
                        adblAliqCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990304")
                        adblVlrCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020030")

                        ' Sum of four values re-read from the text: the consumption-value code and
                        ' the ICMS, PIS and COFINS amount codes. For example, 100 + 18 + 1.65 +
                        ' 7.6 = 127.25. Because the text is re-read, the sum leaves out the
                        ' white-tariff additions made to adblValorConsumo.
                        adblVlrConsTrib = moduleGlobal.BuscaVlrItem(astrInfoTec, "030202009") + moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030009") + moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020029") + moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020030")
                        adblBaseIcms = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030015")
                        adblVlrIcmsTotal = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030014")

                        ' Continuity indicators, each as a target (_Meta) and actual (_Real) pair
                        ' looked up by item code. The reference text is read separately through
                        ' BuscaRefItem.
                        adblDec_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080101")
                        adblDec_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080001")
                        adblFec_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080102")
                        adblFec_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080002")
                        adblDic_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080103")
                        adblDic_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080003")
                        adblFic_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080104")
                        adblFic_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080004")
                        adblDmic_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080105")
                        adblDmic_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080005")
                        strRefIndicador = moduleGlobal.BuscaRefItem(astrInfoTec, "0302080099")

                        ' Retained IRPJ, PIS, CSLL and COFINS amounts, looked up by item code.
                        adblRetIrpj = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000004")
                        adblRetPis = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000001")
                        adblRetCsll = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000003")
                        adblRetCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000002")

                        ' The four COMP_ fields are written as 0 for every row.
                        adblCompEnergia = 0
                        adblCompTransmissao = 0
                        adblCompDistr = 0
                        adblCompEncargSetor = 0

                        ' Occurrence text, read by item code through BuscaRefItem.
                        strOcorrencia = moduleGlobal.BuscaRefItem(astrInfoTec, "90410000")

                        ' SEGVIA is stored as 3 whenever chkNfTrans is checked, overriding
                        ' aintSegVia.
                        objDadosNF3e.SEGVIA = IIf(chkNfTrans.CheckState = CheckState.Checked, 3, aintSegVia)
                        ' NOMEMAQUINA receives the logged-in user's LOGIN.
                        objDadosNF3e.NOMEMAQUINA = moduleGlobal.vUsuario.LOGIN
                        objDadosNF3e.NUMNF = adblCodNf
                        objDadosNF3e.CFOP = adblCfop
                        ' Across these text fields an empty string is stored as a single space,
                        ' while numeric fields are copied as they are.
                        objDadosNF3e.ZONA = IIf(String.IsNullOrEmpty(astrZona), " ", astrZona)
                        objDadosNF3e.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), " ", astrLivro)
                        objDadosNF3e.CONTA = IIf(String.IsNullOrEmpty(astrConta), " ", astrConta)
                        objDadosNF3e.CONS_ID = aintCons_id
                        objDadosNF3e.UNID_ID = aintUnid_id
                        objDadosNF3e.ROTA = IIf(String.IsNullOrEmpty(astrRota), " ", astrRota)
                        objDadosNF3e.VALORTOT = adblValortot
                        objDadosNF3e.VALORLIQ = adblValorLiq
                        objDadosNF3e.CODCLAS = IIf(String.IsNullOrEmpty(astrCodClas), " ", astrCodClas)
                        ' Dates are stored as yyyy-MM-dd text, so the 1900-01-01 default appears
                        ' literally.
                        objDadosNF3e.DATAVENC = VB6.Format(adblDataVenc, "yyyy-MM-dd")
                        objDadosNF3e.BANIDENT = IIf(String.IsNullOrEmpty(astrBanident), " ", astrBanident)
                        objDadosNF3e.BANCO_FATUR = IIf(String.IsNullOrEmpty(astrBanco_fatur), " ", astrBanco_fatur)
                        objDadosNF3e.MESANO = IIf(String.IsNullOrEmpty(astrMesAnoNf), " ", astrMesAnoNf)
                        objDadosNF3e.ANOMES_FAT = IIf(String.IsNullOrEmpty(astrAnoMes_Fat), " ", astrAnoMes_Fat)
                        ' MESANOREF is overwritten with each row's MESANO_REF. The lUpdate calls
                        ' after the loop therefore see the value of the last row.
                        objDadosNF3e.MESANOREF = aintMesAnoRef
                        objDadosNF3e.DATAAPR = VB6.Format(adatDataApr, "yyyy-MM-dd")
                        objDadosNF3e.DATAEMISSAO = VB6.Format(adatDataEm, "yyyy-MM-dd")
                        objDadosNF3e.DATAPROXLEIT = VB6.Format(adatDataProxLeit, "yyyy-MM-dd")
                        objDadosNF3e.DATALEIT = VB6.Format(adatDataLeit, "yyyy-MM-dd")
                        objDadosNF3e.DATALEITANT = VB6.Format(adatDataLeitAnt, "yyyy-MM-dd")
                        objDadosNF3e.FASE = IIf(String.IsNullOrEmpty(astrFase), " ", astrFase)
                        objDadosNF3e.TA = IIf(String.IsNullOrEmpty(astrTa), " ", astrTa)
                        objDadosNF3e.TENSAO = IIf(String.IsNullOrEmpty(astrTensao), " ", astrTensao)
                        objDadosNF3e.CODHASH = IIf(String.IsNullOrEmpty(astrCodHash), " ", astrCodHash)
                        objDadosNF3e.CODBARRA = IIf(String.IsNullOrEmpty(astrCodbarra), " ", astrCodbarra)
                        objDadosNF3e.DVCODBARRA = IIf(String.IsNullOrEmpty(astrDvCodBarra), " ", astrDvCodBarra)
                        objDadosNF3e.DESCCLASSE = IIf(String.IsNullOrEmpty(astrDescClasse), " ", astrDescClasse)
                        objDadosNF3e.NUM_MED = IIf(String.IsNullOrEmpty(astrNumHidr), " ", astrNumHidr)
                        objDadosNF3e.CONST_MED = adblConstHidr
                        ' When the billing UC's CONS_ID differs from the row's, CPF_CNPJ, RG_IE
                        ' and REFCONS come from the consumer record (CGC, then INSC or RG when
                        ' INSC is empty, then name). Otherwise they come from the row-level
                        ' CPF/CNPJ, INSC with RG as fallback, and the contract name. These three
                        ' fields keep an empty string rather than a space.
                        objDadosNF3e.CPF_CNPJ = IIf(aintNumConta <> aintCons_id, strCpfClient, strCpfCnpj)
                        objDadosNF3e.RG_IE = IIf(aintNumConta <> aintCons_id, IIf(Len(strIeClient) > 0, strIeClient, strRgClient), IIf(Len(strIeRg) > 0, strIeRg, strCpf))
                        ' CGC and INSC come from the consumer record whatever the comparison above
                        ' gives.
                        objDadosNF3e.CGC = IIf(String.IsNullOrEmpty(strCpfClient), " ", strCpfClient)
                        objDadosNF3e.INSC = IIf(Len(strIeClient) > 0, strIeClient, strRgClient)
                        objDadosNF3e.AGENC = IIf(String.IsNullOrEmpty(strAgenc), " ", strAgenc)
                        objDadosNF3e.CC = IIf(String.IsNullOrEmpty(strCC), " ", strCC)
                        objDadosNF3e.NOMECONS = IIf(String.IsNullOrEmpty(strNomeCntr), " ", strNomeCntr)
                        objDadosNF3e.REFCONS = IIf(aintNumConta <> aintCons_id, astrNomeCliente, strNomeCntr)
                        objDadosNF3e.NOME_CONJUGE = IIf(String.IsNullOrEmpty(astrNomeConjuge), " ", astrNomeConjuge)
                        objDadosNF3e.CIDADE = IIf(String.IsNullOrEmpty(strCidade), " ", strCidade)
                        objDadosNF3e.DISTRITO = IIf(String.IsNullOrEmpty(strDistrito), " ", strDistrito)
                        objDadosNF3e.BAIRRO = IIf(String.IsNullOrEmpty(strBairro), " ", strBairro)
                        objDadosNF3e.RUA = IIf(String.IsNullOrEmpty(strRua), " ", strRua)
                        objDadosNF3e.NUMERO = IIf(String.IsNullOrEmpty(strNumero), " ", strNumero)
                        objDadosNF3e.COMPLEMENT = IIf(String.IsNullOrEmpty(strComplement), " ", strComplement)
                        objDadosNF3e.CEP = IIf(String.IsNullOrEmpty(strCep), " ", strCep)
                        objDadosNF3e.UF = IIf(String.IsNullOrEmpty(strUf), " ", strUf)
                        objDadosNF3e.QUADRA = IIf(String.IsNullOrEmpty(strQuadra), " ", strQuadra)
                        objDadosNF3e.LOTE = IIf(String.IsNullOrEmpty(strLote), " ", strLote)
                        ' ENTREGA is stored as read, with 0 when it was missing.
                        objDadosNF3e.ENTREGA = aintEntrega
                        objDadosNF3e.CID_ENTREGA = IIf(String.IsNullOrEmpty(strCidEnt), " ", strCidEnt)
                        objDadosNF3e.DIS_ENTREGA = IIf(String.IsNullOrEmpty(strDisEnt), " ", strDisEnt)
                        objDadosNF3e.BAI_ENTREGA = IIf(String.IsNullOrEmpty(strBaiEnt), " ", strBaiEnt)
                        objDadosNF3e.END_ENTREGA = IIf(String.IsNullOrEmpty(strEndEnt), " ", strEndEnt)
                        objDadosNF3e.NUM_ENTREGA = IIf(String.IsNullOrEmpty(strNumEnt), " ", strNumEnt)
                        objDadosNF3e.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(strComplEnt), " ", strComplEnt)
                        objDadosNF3e.CEP_ENTREGA = IIf(String.IsNullOrEmpty(strCepEnt), " ", strCepEnt)
                        objDadosNF3e.UF_ENTREGA = IIf(String.IsNullOrEmpty(strUfEnt), " ", strUfEnt)
                        objDadosNF3e.QUA_ENTREGA = IIf(String.IsNullOrEmpty(strQuadraEnt), " ", strQuadraEnt)
                        objDadosNF3e.LOT_ENTREGA = IIf(String.IsNullOrEmpty(strLoteEnt), " ", strLoteEnt)
                        objDadosNF3e.GRUPO = IIf(String.IsNullOrEmpty(strGrupo), " ", strGrupo)
                        ' Readings and consumption totals, including the white-tariff additions
                        ' when they apply.
                        objDadosNF3e.LEIT = adblLeitAtual
                        objDadosNF3e.LEITURAANT = adblLeitAnterior
                        objDadosNF3e.CONSFATURADO = adblKwhFaturado
                        objDadosNF3e.CONSLIDO = adblKwhLido
                        objDadosNF3e.CONSRESIDUO = adblKwhResiduo
                        objDadosNF3e.VALORCONSUMO = adblValorConsumo
                        ' Day count and daily averages computed above.
                        objDadosNF3e.DIASCONSUMO = intNumDiasConsumo
                        objDadosNF3e.VLRDIARIO = curVlrDiarioConsumo
                        objDadosNF3e.MEDIACONSUMODIARIO = adblMediaConsumoDiario
                        ' Maximum, minimum and three-month average as MaiorMenorMediaConsumos left
                        ' them.
                        objDadosNF3e.MAIORCONSUMO = adblMaiorKWH
                        objDadosNF3e.MESMAIORCONSUMO = IIf(String.IsNullOrEmpty(strMesMaiorKWH), " ", strMesMaiorKWH)
                        objDadosNF3e.MENORCONSUMO = adblMenorKWH
                        objDadosNF3e.MESMENORCONSUMO = IIf(String.IsNullOrEmpty(strMesMenorKWH), " ", strMesMenorKWH)
                        objDadosNF3e.MEDIACONSUMO3MESES = adblMediaKWH
                        objDadosNF3e.LEIT_REVERSO_ATUAL = adblLeitRevAtual
                        objDadosNF3e.LEIT_REVERSO_ANTER = adblLeitRevAnterior
                        objDadosNF3e.KWH_REVERSO_FAT = adblKwhRevenFat
                        objDadosNF3e.KWH_REVERSO_RES = adblKWHRevenRes
                        objDadosNF3e.KWH_REVERSO_LID = adblKWHRevenLido
                        ' Micro-generation flag, irrigation values and white-tariff per-period
                        ' values, copied unchanged.
                        objDadosNF3e.MICRO_GERACAO = aintMicroGeracao
                        objDadosNF3e.LEIT_IRRIGANTE_ATUAL = adblLeitIrrAtual
                        objDadosNF3e.LEIT_IRRIGANTE_ANTERIOR = adblLeitIrrAnter
                        objDadosNF3e.KWH_IRRIGANTE_FATURADO = adblKwhIrrFat
                        objDadosNF3e.KWH_IRRIGANTE_LIDO = adblKwhIrrLido
                        objDadosNF3e.IRRIGACAO_AQUICULTURA = aintIrrigacaoAqui
                        objDadosNF3e.TARIFA_BRANCA = intTarifaBranca
                        objDadosNF3e.LEITURA_ANTER_PONTA = dblLeitAntPonta
                        objDadosNF3e.LEITURA_ATUAL_PONTA = dblLeitAtualPonta
                        objDadosNF3e.LEITURA_ANTER_INTER = dblLeitAntInter
                        objDadosNF3e.LEITURA_ATUAL_INTER = dblLeitAtualInter
                        objDadosNF3e.LEITURA_ANTER_FORAP = dblLeitAntForaP
                        objDadosNF3e.LEITURA_ATUAL_FORAP = dblLeitAtualForaP
                        objDadosNF3e.RESIDUO_PONTA = dblKwhResPonta
                        objDadosNF3e.RESIDUO_INTER = dblKwhResInter
                        objDadosNF3e.RESIDUO_FORAP = dblKwhResFOraP
                        objDadosNF3e.CONSUMO_PONTA = dblKwhConsPonta
                        objDadosNF3e.CONSUMO_INTER = dblKwhConsInter
                        objDadosNF3e.CONSUMO_FORAP = dblKwhConsFOraP
                        ' ICMS, CDE-related ICMS, PIS and COFINS base, rate and amount, copied
                        ' unchanged.
                        objDadosNF3e.BASEICMS = aprdBasIcm
                        objDadosNF3e.ALIQICMS = aprdAlqIcm
                        objDadosNF3e.VLRICMS = aprdValorIcm
                        objDadosNF3e.BASEICMS1 = adblBaseIcmsCDE
                        objDadosNF3e.ALIQICMS1 = adblAliqRemuneraCDE
                        objDadosNF3e.VLRICMS1 = adblIcmsRemunerCDE
                        objDadosNF3e.BASEPIS = aprdBasPiscofins
                        objDadosNF3e.ALIQPIS = adblAliqPIS
                        objDadosNF3e.VLRPIS = adblVlrPIS
                        objDadosNF3e.BASECOFINS = aprdBasCofins
                        objDadosNF3e.ALIQCOFINS = adblAliqCofins
                        objDadosNF3e.VLRCOFINS = adblVlrCofins
                        objDadosNF3e.VLRCONSUTRIB = adblVlrConsTrib
                        objDadosNF3e.BASEICMSTOTAL = adblBaseIcms
                        objDadosNF3e.VLRICMSTOTAL = adblVlrIcmsTotal
                        ' Indicator targets go in the _META fields, except that the DMIC target
                        ' goes in DMIC; actual values go in the _REA fields.
                        objDadosNF3e.DEC_META = adblDec_Meta
                        objDadosNF3e.FEC_META = adblFec_Meta
                        objDadosNF3e.DIC_META = adblDic_Meta
                        objDadosNF3e.FIC_META = adblFic_Meta
                        objDadosNF3e.DMIC = adblDmic_Meta
                        objDadosNF3e.DEC_REA = adblDec_Real
                        objDadosNF3e.FEC_REA = adblFec_Real
                        objDadosNF3e.DIC_REA = adblDic_Real
                        objDadosNF3e.FIC_REA = adblFic_Real
                        objDadosNF3e.DMIC_REA = adblDmic_Real
                        objDadosNF3e.REFINDICADOR = IIf(String.IsNullOrEmpty(strRefIndicador), " ", strRefIndicador)
                        objDadosNF3e.RET_IRPJ = adblRetIrpj
                        objDadosNF3e.RET_PIS = adblRetPis
                        objDadosNF3e.RET_CSLL = adblRetCsll
                        objDadosNF3e.RET_COFINS = adblRetCofins
                        objDadosNF3e.COMP_ENERGIA = adblCompEnergia
                        objDadosNF3e.COMP_TRANSMISSAO = adblCompTransmissao
                        objDadosNF3e.COMP_DISTRIBUICAO = adblCompDistr
                        objDadosNF3e.COMP_ENCARGOS_SETORIAIS = adblCompEncargSetor

                        ' MENSAGEM receives the message composed earlier in the loop.
                        objDadosNF3e.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)
                        objDadosNF3e.ITENSIMP = IIf(String.IsNullOrEmpty(astrItemImposto), " ", astrItemImposto)
                        objDadosNF3e.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(astrMsgBandeira), " ", astrMsgBandeira)
                        ' Flag number from BuscaBandeira for the billing month.
                        objDadosNF3e.BANDEIRA = aintBandeira
                        ' FRENTEVERSO is fixed at 0.
                        objDadosNF3e.FRENTEVERSO = 0
                        objDadosNF3e.OCORRENCIA = IIf(String.IsNullOrEmpty(strOcorrencia), " ", strOcorrencia)
                        ' Accumulated GD balance. It is 0 unless micro-generation is 1 and
                        ' compensation rows were found.
                        objDadosNF3e.SALDOACUMULADO = dblSaldoAcum

                        ' Inserts the row. In this branch the REAVISO_ fields are never assigned,
                        ' so they keep whatever the object already held.
                        lInsert(objDadosNF3e)

                        ' Advances the progress bar by one.
                        BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")

                        ' astrMesAno becomes "01/" plus the billing year and stays that way for
                        ' the following rows. From the second row on, the class-9 check above
                        ' compares against this value.
                        astrMesAno = "01/" & Mid(astrAnoMesFatura, 1, 4)
                        ' aintAnoRef receives the whole yyyyMM string as an Integer, not only the
                        ' year.
                        aintAnoRef = CInt(astrAnoMesFatura)
                        ' Checks or creates the item rows for this invoice in group B, using the
                        ' NUMNF and the two values set above.
                        VerificaCriaTempItemFatura_NF3e(adblCodNf, astrMesAno, aintAnoRef, "B")

                        ' Counts one more inserted invoice.
                        dblQtdNotas = dblQtdNotas + 1
                    Next
                    ' Runs after every row has been inserted. objDadosNF3e still carries the last
                    ' row's values, together with AUXIMP and the sent-list.
                    Me.lblInfo.Text = "Processando faturas pendentes..."
                    Me.lblInfo.Refresh()
                    ' lUpdate is called twelve times, with AUXIMP from 0 to 11, each time with the
                    ' sent-list built at the start.
                    For intI = 0 To 11
                        objDadosNF3e.AUXIMP = intI
                        objDadosNF3e.LISTENVIADONF3E = strNf3ePesq
                        lUpdate(objDadosNF3e)
                    Next

                    ' For transition data, lUpdate_1 runs once more with the login and the
                    ' sent-list.
                    If chkNfTrans.CheckState = CheckState.Checked Then
                        objDadosNF3e.NOMEMAQUINA = moduleGlobal.vUsuario.LOGIN
                        objDadosNF3e.LISTENVIADONF3E = strNf3ePesq
                        lUpdate_1(objDadosNF3e)
                    End If

                    ' Restores the cursor and clears the status label.
                    Me.Cursor = Cursors.Arrow
                    Me.lblInfo.Text = " "
                    Me.lblInfo.Refresh()
                Else
                    ' Reports that no invoice was found to save; nothing else follows in this
                    ' branch.
                    MessageBox.Show("Não foi encontrada nenhuma fatura para ser gravada, verificando se existem arquivos XML para serem gerados!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf istrTabela.ToUpper = "NFTRANSICAO" Then
                ' The transition branch has no lDelete_1. It resets ENVIADONF3E, REENVIADONF3E and
                ' the month before lDelete, as the "nf" branch does.
                objPesqUC_Trans.TA = strSql
                ' Transition rows come from SelectOthersTables_3, with the same fragment in TA.
                adtb_NF3eMov = objEntidadeUC_Trans.SelectOthersTables_3(objPesqUC_Trans)
                If adtb_NF3eMov.Count <> 0 Then
                    Me.lblInfo.Text = "Aguarde, limpando dados temporários..."
                    Application.DoEvents()
                    objDadosNF3e.ENVIADONF3E = False
                    objDadosNF3e.REENVIADONF3E = False
                    objDadosNF3e.MESANOREF = CInt(VB6.Format(Me.dtpMesAno.Value, "yyyyMM"))
                    lDelete(objDadosNF3e)

                    Me.lblInfo.Text = "Aguarde, gerando as faturas..."
                    Application.DoEvents()
                    ' Starts the progress bar with the transition row count as its maximum.
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, adtb_NF3eMov.Count, "")
                    For Each objDadosUC_Trans In adtb_NF3eMov
                        ' Same per-row normalisation as the nf branch, with the differences noted
                        ' where they occur.
                        adblCodNf = IIf(IsDBNull(objDadosUC_Trans.NUMNF), 0, objDadosUC_Trans.NUMNF)
                        adblCfop = IIf(IsDBNull(objDadosUC_Trans.CFOP), 0, objDadosUC_Trans.CFOP)
                        astrZona = VB6.Format(IIf(IsDBNull(objDadosUC_Trans.ZONA), "0", objDadosUC_Trans.ZONA), "000")
                        astrLivro = VB6.Format(IIf(IsDBNull(objDadosUC_Trans.LIVRO), "0", objDadosUC_Trans.LIVRO), "00")
                        astrConta = VB6.Format(IIf(IsDBNull(objDadosUC_Trans.CONTA), "0", objDadosUC_Trans.CONTA), "000000")
                        astrRota = VB6.Format(IIf(IsDBNull(objDadosUC_Trans.ROTA), "0", objDadosUC_Trans.ROTA), "000000000")
                        aintUnid_id = IIf(IsDBNull(objDadosUC_Trans.UNID_ID), "0", objDadosUC_Trans.UNID_ID)
                        aintCons_id = IIf(IsDBNull(objDadosUC_Trans.CONS_ID), "0", objDadosUC_Trans.CONS_ID)
                        adblValortot = IIf(IsDBNull(objDadosUC_Trans.VALORTOT), 0, objDadosUC_Trans.VALORTOT)
                        adblValorLiq = IIf(IsDBNull(objDadosUC_Trans.VALORLIQ), 0, objDadosUC_Trans.VALORLIQ)
                        astrCodClas = VB6.Format(IIf(IsDBNull(objDadosUC_Trans.CODCLAS), "0", objDadosUC_Trans.CODCLAS), "0000")
                        aintBandeira = moduleGlobal.BuscaBandeira(CDate("01/" & Mid(astrAnoMesFatura, 5, 2) & "/" & Mid(astrAnoMesFatura, 1, 4)), datDataVigBandeira, astrCodClas)
                        adblDataVenc = IIf(IsDBNull(objDadosUC_Trans.DATAVENC), "1900-01-01", objDadosUC_Trans.DATAVENC)
                        astrBanident = IIf(IsDBNull(objDadosUC_Trans.BANIDENT), "", objDadosUC_Trans.BANIDENT)
                        astrBanco_fatur = IIf(IsDBNull(objDadosUC_Trans.BANCO_FATUR), "", objDadosUC_Trans.BANCO_FATUR)
                        astrMesAnoNf = IIf(IsDBNull(objDadosUC_Trans.MESANO), "", objDadosUC_Trans.MESANO)
                        ' ANOMES_FAT is tested for DBNull against its own column.
                        astrAnoMes_Fat = IIf(IsDBNull(objDadosUC_Trans.ANOMES_FAT), "", objDadosUC_Trans.ANOMES_FAT)
                        aintMesAnoRef = IIf(IsDBNull(objDadosUC_Trans.MESANO_REF), 0, objDadosUC_Trans.MESANO_REF)
                        adatDataApr = IIf(IsDBNull(objDadosUC_Trans.DATAAPR), "1900-01-01", objDadosUC_Trans.DATAAPR)
                        adatDataEm = IIf(IsDBNull(objDadosUC_Trans.DATAEM), "1900-01-01", objDadosUC_Trans.DATAEM)
                        adatDataProxLeit = IIf(IsDBNull(objDadosUC_Trans.DATAPROXLEIT), "1900-01-01", objDadosUC_Trans.DATAPROXLEIT)
                        adatDataLeit = IIf(IsDBNull(objDadosUC_Trans.DATALEIT), "1900-01-01", objDadosUC_Trans.DATALEIT)
                        adatDataLeitAnt = IIf(IsDBNull(objDadosUC_Trans.DATALEITANT), "1900-01-01", objDadosUC_Trans.DATALEITANT)
                        astrFase = Trim(IIf(IsDBNull(objDadosUC_Trans.FASE), "M", objDadosUC_Trans.FASE))
                        astrTa = Trim(IIf(IsDBNull(objDadosUC_Trans.TA), "01B100", objDadosUC_Trans.TA))
                        astrTensao = Trim(IIf(IsDBNull(objDadosUC_Trans.TENSAO), "220", objDadosUC_Trans.TENSAO))
                        astrCodHash = Trim(IIf(IsDBNull(objDadosUC_Trans.CODHASH), "", objDadosUC_Trans.CODHASH))
                        astrInfoTec = Trim(IIf(IsDBNull(objDadosUC_Trans.ITENSSERV), "", objDadosUC_Trans.ITENSSERV))
                        astrItemImposto = Trim(IIf(IsDBNull(objDadosUC_Trans.ITENSIMP), "", objDadosUC_Trans.ITENSIMP))
                        aintNSU = IIf(IsDBNull(objDadosUC_Trans.NSU), "0", objDadosUC_Trans.NSU)
                        astrMsgBandeira = Trim(IIf(IsDBNull(objDadosUC_Trans.MENSAGEM_BANDEIRA), "", objDadosUC_Trans.MENSAGEM_BANDEIRA))
                        aintIrrigacaoAqui = IIf(IsDBNull(objDadosUC_Trans.IRRIGACAO_AQUICULTURA), "0", objDadosUC_Trans.IRRIGACAO_AQUICULTURA)
                        aintMicroGeracao = IIf(IsDBNull(objDadosUC_Trans.MICRO_GERACAO), "0", objDadosUC_Trans.MICRO_GERACAO)

                        strMsgNfOrigem = ""

                        ' Same class-9 social-tariff rule as the nf branch.
                        If Microsoft.VisualBasic.Left(astrCodClas, 1) = "9" Then

                            If Len(Trim(astrMesAno)) = 0 Then
                                ' An empty astrMesAno is formatted from astrAnoMesFatura with
                                ' VB6.Format here, not built by Mid slicing.
                                astrMesAno = VB6.Format(astrAnoMesFatura, "MM/yyyy")
                            End If
                            If astrMesAno = "09/2010" Or astrMesAno = "10/2010" Or astrMesAno = "11/2010" Or astrMesAno = "12/2010" Or astrMesAno = "01/2011" Or astrMesAno = "02/2011" Then
                                strMsgNfOrigem = strMsgNfOrigem & "TARIFA SOCIAL DE ENERGIA ELETRICA PARA TODAS AS" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "FAMILIAS QUE ESTEJAM INSCRITAS NO CADASTRO UNICO" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "DE PROGRAMAS SOCIAIS, E SEUS MORADORES QUE" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "RECEBAM BENEFICIOS DE PRESTACAO DA ASSISTENCIA" & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "SOCIAL CONFORME LEI Nº 12.212 DE 2010." & Chr(13) & Chr(10)
                                strMsgNfOrigem = strMsgNfOrigem & "QUALQUER DUVIDA, FAVOR DIRIGIR-SE A " & gstrEmpresa_Sigla & "."
                            End If
                        End If

                        ' Low-income or review text, with the same 51-57 and 72 rule and the same
                        ' 540-character slicing as the nf branch.
                        strMsgBaixaRenda = Trim(GetMsgBaixaRenda(VB6.Format(Me.dtpMesAno.Value, "yyyyMM"), astrZona, astrLivro, astrConta, adatDataVenc))
                        If CDbl(Microsoft.VisualBasic.Left(astrCodClas, 2)) >= 51 And CDbl(Microsoft.VisualBasic.Left(astrCodClas, 2)) <= 57 Or CDbl(Microsoft.VisualBasic.Left(astrCodClas, 2)) = 72 Then
                            strMsgBaixaRenda = Trim(GetMsgRevCadastral(VB6.Format(Me.dtpMesAno.Value, "yyyyMM"), astrZona, astrLivro, astrConta, adatDataVenc))
                        End If

                        If strMsgBaixaRenda <> "" Then
                            strMsgNfOrigem = ""
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 1, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 91, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 181, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 271, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 361, 90)
                            strMsgNfOrigem = strMsgNfOrigem & Mid(strMsgBaixaRenda, 451, 90)
                        End If

                        ' Same message layout as the nf branch: optional header, optional NSU
                        ' line, then the origin text or the configured message.
                        If aintSegVia = 1 Then
                            strMensagem = "SEGUNDA VIA" & Chr(13) & Chr(10) & IIf(aintNSU > 0, "NSU: " & VB6.Format(aintNSU, "0000000000") & Chr(13) & Chr(10), "") & IIf(Trim(strMsgNfOrigem) <> "", strMsgNfOrigem, strMsgFatura)
                        ElseIf aintSegVia = 2 Then
                            strMensagem = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & Chr(13) & Chr(10) & IIf(aintNSU > 0, "NSU: " & VB6.Format(aintNSU, "0000000000") & Chr(13) & Chr(10), "") & IIf(Trim(strMsgNfOrigem) <> "", strMsgNfOrigem, strMsgFatura)
                        Else
                            strMensagem = IIf(aintNSU > 0, "NSU: " & VB6.Format(aintNSU, "0000000000") & Chr(13) & Chr(10), "") & IIf(Trim(strMsgNfOrigem) <> "", strMsgNfOrigem, strMsgFatura)
                        End If

                        ' This branch reads the barcode from CODBARRA, not from CODBARRA_IMAGEM.
                        astrCodbarra = Trim(IIf(IsDBNull(objDadosUC_Trans.CODBARRA), "", objDadosUC_Trans.CODBARRA))
                        astrDvCodBarra = Trim(IIf(IsDBNull(objDadosUC_Trans.DVCODBARRA), "", objDadosUC_Trans.DVCODBARRA))

                        ' This branch is entered with chkNfTrans checked unless astrTabela forced
                        ' nftransicao. MontaCodBarras therefore runs here only on that forced
                        ' route, and only when the stored barcode is empty.
                        If Len(astrCodbarra) = 0 And chkNfTrans.CheckState = CheckState.Unchecked Then
                            ModuloGlobal.MontaCodBarras(adblCodNf, astrMesAnoNf, adblValorLiq, astrZona, astrLivro, astrConta, astrCodbarra, astrDvCodBarra, adblDataVenc, astrLinhaDigitavel, "")
                        Else

                        End If

                        ' Region defaults to "U"; the rural suffix rule matches the nf branch.
                        strRegiaoUc = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.REGIAO), "U", objDadosUC_Trans.entidadeUCFATURAMENTO.REGIAO))

                        astrDescClasse = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCLASSE.DESCRICAO), "", objDadosUC_Trans.entidadeCLASSE.DESCRICAO)) & IIf(Microsoft.VisualBasic.Left(astrCodClas, 1) = "9", IIf(strRegiaoUc = "R", " (RURAL)", ""), "")

                        'Dados de hidrometração
                        astrNumHidr = Trim(IIf(IsDBNull(objDadosUC_Trans.NUM_MED), "", objDadosUC_Trans.NUM_MED))
                        adblConstHidr = IIf(IsDBNull(objDadosUC_Trans.CONST_MED), "0", objDadosUC_Trans.CONST_MED)

                        'Pega o Cpf/Cnpj e inscrição das UC da leitura
                        strCpfCnpj = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.CPF_CNPJ), "", objDadosUC_Trans.entidadeUCFATURAMENTO.CPF_CNPJ))
                        strIeRg = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.INSC), "", objDadosUC_Trans.entidadeUCFATURAMENTO.INSC))
                        strCpf = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.RG), "", objDadosUC_Trans.entidadeUCFATURAMENTO.RG))
                        strAgenc = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.AGENC), "", objDadosUC_Trans.entidadeUCFATURAMENTO.AGENC))
                        strCC = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.CC), "", objDadosUC_Trans.entidadeUCFATURAMENTO.CC))
                        strNomeCntr = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.NOME), "", objDadosUC_Trans.entidadeUCFATURAMENTO.NOME))
                        strCidade = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.CIDADE), "", objDadosUC_Trans.entidadeUCFATURAMENTO.CIDADE))
                        strDistrito = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.DISTRITO), "", objDadosUC_Trans.entidadeUCFATURAMENTO.DISTRITO))
                        strBairro = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.BAIRRO), "", objDadosUC_Trans.entidadeUCFATURAMENTO.BAIRRO))
                        strRua = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.END), "", objDadosUC_Trans.entidadeUCFATURAMENTO.END))
                        strNumero = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.NUMERO), "", objDadosUC_Trans.entidadeUCFATURAMENTO.NUMERO))
                        strComplement = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.COMPLEMENT), "", objDadosUC_Trans.entidadeUCFATURAMENTO.COMPLEMENT))
                        strCep = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.CEP), "", objDadosUC_Trans.entidadeUCFATURAMENTO.CEP))
                        strUf = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.UF), "", objDadosUC_Trans.entidadeUCFATURAMENTO.UF))
                        strLote = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.LOTE), "", objDadosUC_Trans.entidadeUCFATURAMENTO.LOTE))
                        strQuadra = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.QUADRA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.QUADRA))
                        aintEntrega = IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.ENTREGA), "0", objDadosUC_Trans.entidadeUCFATURAMENTO.ENTREGA)
                        strCidEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.CID_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.CID_ENTREGA))
                        strDisEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.DIS_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.DIS_ENTREGA))
                        strBaiEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.BAI_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.BAI_ENTREGA))
                        strEndEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.END_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.END_ENTREGA))
                        strNumEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.NUM_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.NUM_ENTREGA))
                        strComplEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                        strCepEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.CEP_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.CEP_ENTREGA))
                        strUfEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.UF_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.UF_ENTREGA))
                        strLoteEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.LOT_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.LOT_ENTREGA))
                        strQuadraEnt = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.QUA_ENTREGA), "", objDadosUC_Trans.entidadeUCFATURAMENTO.QUA_ENTREGA))
                        strGrupo = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.GRUPO), "", objDadosUC_Trans.entidadeUCFATURAMENTO.GRUPO))
                        aintFatNomeCliente = IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.UNID_ID), "0", objDadosUC_Trans.entidadeUCFATURAMENTO.UNID_ID)
                        ' The billing UC's CONS_ID again decides, further down, whether the
                        ' consumer record supplies the documents and the reference name.
                        aintNumConta = IIf(IsDBNull(objDadosUC_Trans.entidadeUCFATURAMENTO.CONS_ID), "0", objDadosUC_Trans.entidadeUCFATURAMENTO.CONS_ID)
                        astrNomeCliente = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCONSUM.NOME), "", objDadosUC_Trans.entidadeCONSUM.NOME))
                        astrNomeConjuge = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCONSUM.NOME_CONJUGE), "", objDadosUC_Trans.entidadeCONSUM.NOME_CONJUGE))

                        ' Same Short conversion without a DBNull check as the nf branch; a value
                        ' of 0 blanks the spouse name.
                        aintConjugeFatura = CShort(objDadosUC_Trans.entidadeUCFATURAMENTO.CONJUGE_FATURA)
                        If aintConjugeFatura = 0 Then astrNomeConjuge = ""
                        'Somente traz saldo da Utilizaçao GD quando for assinante de origem, ou seja, quando aintMicroGeracao =1
                        If aintMicroGeracao = 1 Then
                            ' GD balance is summed exactly as in the nf branch, and only for
                            ' micro-generation 1.
                            objDadosGDCompens.ZONA = astrZona
                            objDadosGDCompens.LIVRO = astrLivro
                            objDadosGDCompens.CONTA = astrConta
                            objDadosGDCompens.CONS_ID = aintCons_id
                            objDadosGDCompens.UNID_ID = aintUnid_id

                            objDadosItemFtr1 = objEntidadeGDCompens.Select(objDadosGDCompens)
                            If objDadosItemFtr1.Count <> 0 Then
                                dblSaldoAcum = 0
                                For Each objGDCompens As ENTIDADE.entidadeGDCompensacao In objDadosItemFtr1
                                    dblSaldoAcum += IIf(IsDBNull(objGDCompens.SALDO_ATUAL), 0, objGDCompens.SALDO_ATUAL)
                                Next
                            Else
                                dblSaldoAcum = Convert.ToDouble("0")
                            End If
                        Else
                            dblSaldoAcum = Convert.ToDouble("0")
                        End If

                        strCepCliente = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCONSUM.CEP), "", objDadosUC_Trans.entidadeCONSUM.CEP))
                        strUfCliente = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCONSUM.UF), "", objDadosUC_Trans.entidadeCONSUM.UF))
                        ' Consumer-record document fields feed CGC and INSC, and also CPF_CNPJ and
                        ' RG_IE when the accounts differ.
                        strCpfClient = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCONSUM.CGC), "", objDadosUC_Trans.entidadeCONSUM.CGC))
                        strIeClient = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCONSUM.INSC), "", objDadosUC_Trans.entidadeCONSUM.INSC))
                        strRgClient = Trim(IIf(IsDBNull(objDadosUC_Trans.entidadeCONSUM.RG), "", objDadosUC_Trans.entidadeCONSUM.RG))

                        'Dados para Tarifa Branca
                        intTarifaBranca = CShort(IIf(IsDBNull(objDadosUC_Trans.TARIFA_BRANCA), 0, objDadosUC_Trans.TARIFA_BRANCA))
                        ' White-tariff per-period values are looked up by item code, as in the nf
                        ' branch.
                        dblLeitAntPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990061", "")
                        dblLeitAtualPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990062", "")
                        dblLeitAntInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990063", "")
                        dblLeitAtualInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990064", "")
                        dblLeitAntForaP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990065", "")
                        dblLeitAtualForaP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990066", "")
                        dblKwhResPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990067", "")
                        dblKwhResInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990068", "")
                        dblKwhResFOraP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302990069", "")
                        dblKwhConsPonta = moduleGlobal.BuscaValorItem(astrInfoTec, "0302010190", "")
                        dblKwhConsInter = moduleGlobal.BuscaValorItem(astrInfoTec, "0302010290", "")
                        dblKwhConsFOraP = moduleGlobal.BuscaValorItem(astrInfoTec, "0302010390", "")

                        ' Main readings, kWh and consumption value, looked up through BuscaVlrItem
                        ' by item code.
                        adblLeitAtual = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990039")
                        adblLeitAnterior = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990040")
                        adblKwhFaturado = moduleGlobal.BuscaVlrItem(astrInfoTec, "030201009")
                        adblKwhLido = moduleGlobal.BuscaVlrItem(astrInfoTec, "030201008")
                        adblKwhResiduo = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020998")
                        adblValorConsumo = moduleGlobal.BuscaVlrItem(astrInfoTec, "030202009")
                        ' The white-tariff additions apply to both the consumption value and the
                        ' billed kWh, as in the nf branch.
                        If intTarifaBranca = 1 Then
                            adblValorConsumo = adblValorConsumo + dblKwhConsPonta + dblKwhConsInter + dblKwhConsFOraP
                            adblKwhFaturado = adblKwhFaturado + dblKwhConsPonta + dblKwhConsInter + dblKwhConsFOraP
                        End If
                        ' Consumption days and daily averages, with the same zero-day behaviour as
                        ' the nf branch.
                        intNumDiasConsumo = DateDiff(DateInterval.Day, adatDataLeitAnt, adatDataLeit)
                        curVlrDiarioConsumo = moduleGlobal.Arredondar(adblValorConsumo / intNumDiasConsumo, 2)
                        adblMediaConsumoDiario = moduleGlobal.Arredondar(adblKwhFaturado / intNumDiasConsumo, 0)

                        ' Fills the maximum, minimum and average variables from the UC history.
                        Call MaiorMenorMediaConsumos(aintUnid_id, aintCons_id, adblKwhLido, adblMaiorKWH, adblMenorKWH, adblMediaKWH, strMesMaiorKWH, strMesMenorKWH)

                        adblLeitRevAtual = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990049")
                        adblLeitRevAnterior = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990050")
                        adblKwhRevenFat = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020995")
                        adblKWHRevenRes = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020997")
                        adblKWHRevenLido = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020996")
                        adblLeitIrrAtual = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990051")
                        adblLeitIrrAnter = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990052")
                        adblKwhIrrLido = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990053")
                        adblKwhIrrFat = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990054")

                        aprdBasIcm = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030001")
                        aprdAlqIcm = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030002")
                        aprdValorIcm = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030009")
                        adblBaseIcmsCDE = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030003")
                        adblAliqRemuneraCDE = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030013")
                        adblIcmsRemunerCDE = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030010")
                        aprdBasPiscofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020033")
                        adblAliqPIS = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990303")
                        adblVlrPIS = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020029")
                        aprdBasCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020034")
                        adblAliqCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302990304")
                        adblVlrCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020030")

                        ' Same four-value sum as the nf branch, without the white-tariff
                        ' additions.
                        adblVlrConsTrib = moduleGlobal.BuscaVlrItem(astrInfoTec, "030202009") + moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030009") + moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020029") + moduleGlobal.BuscaVlrItem(astrInfoTec, "0302020030")
                        adblBaseIcms = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030015")
                        adblVlrIcmsTotal = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302030014")

                        adblDec_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080101")
                        adblDec_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080001")
                        adblFec_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080102")
                        adblFec_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080002")
                        adblDic_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080103")
                        adblDic_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080003")
                        adblFic_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080104")
                        adblFic_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080004")
                        adblDmic_Meta = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080105")
                        adblDmic_Real = moduleGlobal.BuscaVlrItem(astrInfoTec, "0302080005")
                        strRefIndicador = moduleGlobal.BuscaRefItem(astrInfoTec, "0302080099")

                        adblRetIrpj = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000004")
                        adblRetPis = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000001")
                        adblRetCsll = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000003")
                        adblRetCofins = moduleGlobal.BuscaVlrItem(astrInfoTec, "9090000002")

                        adblCompEnergia = 0
                        adblCompTransmissao = 0
                        adblCompDistr = 0
                        adblCompEncargSetor = 0

                        strOcorrencia = moduleGlobal.BuscaRefItem(astrInfoTec, "90410000")

                        ' SEGVIA is 3 when chkNfTrans is checked, which is the usual way into this
                        ' branch.
                        objDadosNF3e.SEGVIA = IIf(chkNfTrans.CheckState = CheckState.Checked, 3, aintSegVia)
                        objDadosNF3e.NOMEMAQUINA = moduleGlobal.vUsuario.LOGIN
                        objDadosNF3e.NUMNF = adblCodNf
                        objDadosNF3e.CFOP = adblCfop
                        objDadosNF3e.ZONA = IIf(String.IsNullOrEmpty(astrZona), " ", astrZona)
                        objDadosNF3e.LIVRO = IIf(String.IsNullOrEmpty(astrLivro), " ", astrLivro)
                        objDadosNF3e.CONTA = IIf(String.IsNullOrEmpty(astrConta), " ", astrConta)
                        objDadosNF3e.CONS_ID = aintCons_id
                        objDadosNF3e.UNID_ID = aintUnid_id
                        objDadosNF3e.ROTA = IIf(String.IsNullOrEmpty(astrRota), " ", astrRota)
                        objDadosNF3e.VALORTOT = adblValortot
                        objDadosNF3e.VALORLIQ = adblValorLiq
                        objDadosNF3e.CODCLAS = IIf(String.IsNullOrEmpty(astrCodClas), " ", astrCodClas)
                        objDadosNF3e.DATAVENC = VB6.Format(adblDataVenc, "yyyy-MM-dd")
                        objDadosNF3e.BANIDENT = IIf(String.IsNullOrEmpty(astrBanident), " ", astrBanident)
                        objDadosNF3e.BANCO_FATUR = IIf(String.IsNullOrEmpty(astrBanco_fatur), " ", astrBanco_fatur)
                        objDadosNF3e.MESANO = IIf(String.IsNullOrEmpty(astrMesAnoNf), " ", astrMesAnoNf)
                        objDadosNF3e.ANOMES_FAT = IIf(String.IsNullOrEmpty(astrAnoMes_Fat), " ", astrAnoMes_Fat)
                        objDadosNF3e.MESANOREF = aintMesAnoRef
                        objDadosNF3e.DATAAPR = VB6.Format(adatDataApr, "yyyy-MM-dd")
                        objDadosNF3e.DATAEMISSAO = VB6.Format(adatDataEm, "yyyy-MM-dd")
                        objDadosNF3e.DATAPROXLEIT = VB6.Format(adatDataProxLeit, "yyyy-MM-dd")
                        objDadosNF3e.DATALEIT = VB6.Format(adatDataLeit, "yyyy-MM-dd")
                        objDadosNF3e.DATALEITANT = VB6.Format(adatDataLeitAnt, "yyyy-MM-dd")
                        objDadosNF3e.FASE = IIf(String.IsNullOrEmpty(astrFase), " ", astrFase)
                        objDadosNF3e.TA = IIf(String.IsNullOrEmpty(astrTa), " ", astrTa)
                        objDadosNF3e.TENSAO = IIf(String.IsNullOrEmpty(astrTensao), " ", astrTensao)
                        objDadosNF3e.CODHASH = IIf(String.IsNullOrEmpty(astrCodHash), " ", astrCodHash)
                        objDadosNF3e.CODBARRA = IIf(String.IsNullOrEmpty(astrCodbarra), " ", astrCodbarra)
                        objDadosNF3e.DVCODBARRA = IIf(String.IsNullOrEmpty(astrDvCodBarra), " ", astrDvCodBarra)
                        objDadosNF3e.DESCCLASSE = IIf(String.IsNullOrEmpty(astrDescClasse), " ", astrDescClasse)
                        objDadosNF3e.NUM_MED = IIf(String.IsNullOrEmpty(astrNumHidr), " ", astrNumHidr)
                        objDadosNF3e.CONST_MED = adblConstHidr
                        ' Same choice of documents and reference name driven by the account
                        ' comparison as in the nf branch.
                        objDadosNF3e.CPF_CNPJ = IIf(aintNumConta <> aintCons_id, strCpfClient, strCpfCnpj)
                        objDadosNF3e.RG_IE = IIf(aintNumConta <> aintCons_id, IIf(Len(strIeClient) > 0, strIeClient, strRgClient), IIf(Len(strIeRg) > 0, strIeRg, strCpf))
                        objDadosNF3e.CGC = IIf(String.IsNullOrEmpty(strCpfClient), " ", strCpfClient)
                        objDadosNF3e.INSC = IIf(Len(strIeClient) > 0, strIeClient, strRgClient)
                        objDadosNF3e.AGENC = IIf(String.IsNullOrEmpty(strAgenc), " ", strAgenc)
                        objDadosNF3e.CC = IIf(String.IsNullOrEmpty(strCC), " ", strCC)
                        objDadosNF3e.NOMECONS = IIf(String.IsNullOrEmpty(strNomeCntr), " ", strNomeCntr)
                        objDadosNF3e.REFCONS = IIf(aintNumConta <> aintCons_id, astrNomeCliente, strNomeCntr)
                        objDadosNF3e.NOME_CONJUGE = IIf(String.IsNullOrEmpty(astrNomeConjuge), " ", astrNomeConjuge)
                        objDadosNF3e.CIDADE = IIf(String.IsNullOrEmpty(strCidade), " ", strCidade)
                        objDadosNF3e.DISTRITO = IIf(String.IsNullOrEmpty(strDistrito), " ", strDistrito)
                        objDadosNF3e.BAIRRO = IIf(String.IsNullOrEmpty(strBairro), " ", strBairro)
                        objDadosNF3e.RUA = IIf(String.IsNullOrEmpty(strRua), " ", strRua)
                        objDadosNF3e.NUMERO = IIf(String.IsNullOrEmpty(strNumero), " ", strNumero)
                        objDadosNF3e.COMPLEMENT = IIf(String.IsNullOrEmpty(strComplement), " ", strComplement)
                        objDadosNF3e.CEP = IIf(String.IsNullOrEmpty(strCep), " ", strCep)
                        objDadosNF3e.UF = IIf(String.IsNullOrEmpty(strUf), " ", strUf)
                        objDadosNF3e.QUADRA = IIf(String.IsNullOrEmpty(strQuadra), " ", strQuadra)
                        objDadosNF3e.LOTE = IIf(String.IsNullOrEmpty(strLote), " ", strLote)
                        objDadosNF3e.ENTREGA = aintEntrega
                        objDadosNF3e.CID_ENTREGA = IIf(String.IsNullOrEmpty(strCidEnt), " ", strCidEnt)
                        objDadosNF3e.DIS_ENTREGA = IIf(String.IsNullOrEmpty(strDisEnt), " ", strDisEnt)
                        objDadosNF3e.BAI_ENTREGA = IIf(String.IsNullOrEmpty(strBaiEnt), " ", strBaiEnt)
                        objDadosNF3e.END_ENTREGA = IIf(String.IsNullOrEmpty(strEndEnt), " ", strEndEnt)
                        objDadosNF3e.NUM_ENTREGA = IIf(String.IsNullOrEmpty(strNumEnt), " ", strNumEnt)
                        objDadosNF3e.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(strComplEnt), " ", strComplEnt)
                        objDadosNF3e.CEP_ENTREGA = IIf(String.IsNullOrEmpty(strCepEnt), " ", strCepEnt)
                        objDadosNF3e.UF_ENTREGA = IIf(String.IsNullOrEmpty(strUfEnt), " ", strUfEnt)
                        objDadosNF3e.QUA_ENTREGA = IIf(String.IsNullOrEmpty(strQuadraEnt), " ", strQuadraEnt)
                        objDadosNF3e.LOT_ENTREGA = IIf(String.IsNullOrEmpty(strLoteEnt), " ", strLoteEnt)
                        objDadosNF3e.GRUPO = IIf(String.IsNullOrEmpty(strGrupo), " ", strGrupo)
                        objDadosNF3e.LEIT = adblLeitAtual
                        objDadosNF3e.LEITURAANT = adblLeitAnterior
                        objDadosNF3e.CONSFATURADO = adblKwhFaturado
                        objDadosNF3e.CONSLIDO = adblKwhLido
                        objDadosNF3e.CONSRESIDUO = adblKwhResiduo
                        objDadosNF3e.VALORCONSUMO = adblValorConsumo
                        objDadosNF3e.DIASCONSUMO = intNumDiasConsumo
                        objDadosNF3e.VLRDIARIO = curVlrDiarioConsumo
                        objDadosNF3e.MEDIACONSUMODIARIO = adblMediaConsumoDiario
                        objDadosNF3e.MAIORCONSUMO = adblMaiorKWH
                        objDadosNF3e.MESMAIORCONSUMO = IIf(String.IsNullOrEmpty(strMesMaiorKWH), " ", strMesMaiorKWH)
                        objDadosNF3e.MENORCONSUMO = adblMenorKWH
                        objDadosNF3e.MESMENORCONSUMO = IIf(String.IsNullOrEmpty(strMesMenorKWH), " ", strMesMenorKWH)
                        objDadosNF3e.MEDIACONSUMO3MESES = adblMediaKWH
                        objDadosNF3e.LEIT_REVERSO_ATUAL = adblLeitRevAtual
                        objDadosNF3e.LEIT_REVERSO_ANTER = adblLeitRevAnterior
                        objDadosNF3e.KWH_REVERSO_FAT = adblKwhRevenFat
                        objDadosNF3e.KWH_REVERSO_RES = adblKWHRevenRes
                        objDadosNF3e.KWH_REVERSO_LID = adblKWHRevenLido
                        objDadosNF3e.MICRO_GERACAO = aintMicroGeracao
                        objDadosNF3e.LEIT_IRRIGANTE_ATUAL = adblLeitIrrAtual
                        objDadosNF3e.LEIT_IRRIGANTE_ANTERIOR = adblLeitIrrAnter
                        objDadosNF3e.KWH_IRRIGANTE_FATURADO = adblKwhIrrFat
                        objDadosNF3e.KWH_IRRIGANTE_LIDO = adblKwhIrrLido
                        objDadosNF3e.IRRIGACAO_AQUICULTURA = aintIrrigacaoAqui
                        objDadosNF3e.TARIFA_BRANCA = intTarifaBranca
                        objDadosNF3e.LEITURA_ANTER_PONTA = dblLeitAntPonta
                        objDadosNF3e.LEITURA_ATUAL_PONTA = dblLeitAtualPonta
                        objDadosNF3e.LEITURA_ANTER_INTER = dblLeitAntInter
                        objDadosNF3e.LEITURA_ATUAL_INTER = dblLeitAtualInter
                        objDadosNF3e.LEITURA_ANTER_FORAP = dblLeitAntForaP
                        objDadosNF3e.LEITURA_ATUAL_FORAP = dblLeitAtualForaP
                        objDadosNF3e.RESIDUO_PONTA = dblKwhResPonta
                        objDadosNF3e.RESIDUO_INTER = dblKwhResInter
                        objDadosNF3e.RESIDUO_FORAP = dblKwhResFOraP
                        objDadosNF3e.CONSUMO_PONTA = dblKwhConsPonta
                        objDadosNF3e.CONSUMO_INTER = dblKwhConsInter
                        objDadosNF3e.CONSUMO_FORAP = dblKwhConsFOraP
                        objDadosNF3e.BASEICMS = aprdBasIcm
                        objDadosNF3e.ALIQICMS = aprdAlqIcm
                        objDadosNF3e.VLRICMS = aprdValorIcm
                        objDadosNF3e.BASEICMS1 = adblBaseIcmsCDE
                        objDadosNF3e.ALIQICMS1 = adblAliqRemuneraCDE
                        objDadosNF3e.VLRICMS1 = adblIcmsRemunerCDE
                        objDadosNF3e.BASEPIS = aprdBasPiscofins
                        objDadosNF3e.ALIQPIS = adblAliqPIS
                        objDadosNF3e.VLRPIS = adblVlrPIS
                        objDadosNF3e.BASECOFINS = aprdBasCofins
                        objDadosNF3e.ALIQCOFINS = adblAliqCofins
                        objDadosNF3e.VLRCOFINS = adblVlrCofins
                        objDadosNF3e.VLRCONSUTRIB = adblVlrConsTrib
                        objDadosNF3e.BASEICMSTOTAL = adblBaseIcms
                        objDadosNF3e.VLRICMSTOTAL = adblVlrIcmsTotal
                        objDadosNF3e.DEC_META = adblDec_Meta
                        objDadosNF3e.FEC_META = adblFec_Meta
                        objDadosNF3e.DIC_META = adblDic_Meta
                        objDadosNF3e.FIC_META = adblFic_Meta
                        objDadosNF3e.DMIC = adblDmic_Meta
                        objDadosNF3e.DEC_REA = adblDec_Real
                        objDadosNF3e.FEC_REA = adblFec_Real
                        objDadosNF3e.DIC_REA = adblDic_Real
                        objDadosNF3e.FIC_REA = adblFic_Real
                        objDadosNF3e.DMIC_REA = adblDmic_Real
                        objDadosNF3e.REFINDICADOR = IIf(String.IsNullOrEmpty(strRefIndicador), " ", strRefIndicador)
                        objDadosNF3e.RET_IRPJ = adblRetIrpj
                        objDadosNF3e.RET_PIS = adblRetPis
                        objDadosNF3e.RET_CSLL = adblRetCsll
                        objDadosNF3e.RET_COFINS = adblRetCofins
                        objDadosNF3e.COMP_ENERGIA = adblCompEnergia
                        objDadosNF3e.COMP_TRANSMISSAO = adblCompTransmissao
                        objDadosNF3e.COMP_DISTRIBUICAO = adblCompDistr
                        objDadosNF3e.COMP_ENCARGOS_SETORIAIS = adblCompEncargSetor

                        ' Only this branch fills the reminder fields, and only when
                        ' gstrReaviso_na_fatura is "S".
                        If gstrReaviso_na_fatura = "S" Then
                            ' The reference month is "01/" plus astrMesAno, parsed and formatted
                            ' as yyyyMM. On the first row astrMesAno holds the derived MM/yyyy.
                            ' From the second row on it holds "01/yyyy", so the reminder is asked
                            ' for month 01 of the billing year.
                            Dim rtnReaviso As String = MontaReaviso(aintCons_id, aintUnid_id, astrZona, astrLivro, astrConta, astrCodClas, adatDataApr, adblValor, Convert.ToInt32(Convert.ToDateTime("01/" & astrMesAno).ToString("yyyyMM")))

                            ' This exact string is the result meaning there is no reminder. It is
                            ' matched literally, spaces and quotes included, and maps to empty
                            ' fields.
                            If rtnReaviso = "0000-00-00; 0; 0.00; ''; ''; ''; " Then
                                ' Converting "01/01/0001" gives DateTime.MinValue, used as the
                                ' no-reminder date.
                                objDadosNF3e.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                objDadosNF3e.REAVISO_NUMNF = 0
                                objDadosNF3e.REAVISO_VALOR = 0
                                objDadosNF3e.REAVISO_MESANO = String.Empty
                                objDadosNF3e.REAVISO_IDENTIFICADOR = String.Empty
                                objDadosNF3e.REAVISO_MENSAGEM = String.Empty
                            Else
                                ' Any other result is split on semicolons, and parts 0 to 5 are
                                ' read after stripping single quotes: due date, NUMNF, value,
                                ' month-year, identifier and message. A result with fewer than six
                                ' parts throws and stops the run.
                                Dim arrReaviso As String() = rtnReaviso.Split(New Char() {";"c})
                                objDadosNF3e.REAVISO_VECTO = Convert.ToDateTime(arrReaviso(0).Replace("'", "").Trim())
                                objDadosNF3e.REAVISO_NUMNF = Convert.ToDouble(arrReaviso(1).Replace("'", "").Trim())
                                objDadosNF3e.REAVISO_VALOR = Convert.ToDouble(arrReaviso(2).Replace("'", "").Replace(".", ",").Trim())
                                objDadosNF3e.REAVISO_MESANO = arrReaviso(3).Replace("'", "").Trim()
                                objDadosNF3e.REAVISO_IDENTIFICADOR = arrReaviso(4).Replace("'", "").Trim()
                                objDadosNF3e.REAVISO_MENSAGEM = arrReaviso(5).Replace("'", "").Trim()
                            End If
                        Else
                            ' With reminders disabled, the fields get the same empty values as the
                            ' no-reminder case.
                            objDadosNF3e.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                            objDadosNF3e.REAVISO_NUMNF = 0
                            objDadosNF3e.REAVISO_VALOR = 0
                            objDadosNF3e.REAVISO_MESANO = String.Empty
                            objDadosNF3e.REAVISO_IDENTIFICADOR = String.Empty
                            objDadosNF3e.REAVISO_MENSAGEM = String.Empty
                        End If

                        ' Message, tax items, flag message, flag number, occurrence and balance
                        ' are stored the same way as in the nf branch.
                        objDadosNF3e.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)
                        objDadosNF3e.ITENSIMP = IIf(String.IsNullOrEmpty(astrItemImposto), " ", astrItemImposto)
                        objDadosNF3e.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(astrMsgBandeira), " ", astrMsgBandeira)
                        objDadosNF3e.BANDEIRA = aintBandeira
                        objDadosNF3e.FRENTEVERSO = 0
                        objDadosNF3e.OCORRENCIA = IIf(String.IsNullOrEmpty(strOcorrencia), " ", strOcorrencia)
                        objDadosNF3e.SALDOACUMULADO = dblSaldoAcum

                        ' Inserts the transition row; dblQtdNotas is not incremented in this
                        ' branch.
                        lInsert(objDadosNF3e)

                        BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")

                        ' Same astrMesAno overwrite as the nf branch. It feeds both the class-9
                        ' check and the reminder month of the rows that follow.
                        astrMesAno = "01/" & Mid(astrAnoMesFatura, 1, 4)
                        aintAnoRef = CInt(astrAnoMesFatura)
                        ' Checks or creates the group-B item rows for this invoice.
                        VerificaCriaTempItemFatura_NF3e(adblCodNf, astrMesAno, aintAnoRef, "B")
                    Next
                    ' After the loop come the same twelve lUpdate calls as in the nf branch, using
                    ' the last row's values and the sent-list.
                    Me.lblInfo.Text = "Processando faturas pendentes..."
                    Me.lblInfo.Refresh()
                    For intI = 0 To 11
                        objDadosNF3e.AUXIMP = intI
                        objDadosNF3e.LISTENVIADONF3E = strNf3ePesq
                        lUpdate(objDadosNF3e)
                    Next

                    ' With the box checked, lUpdate_1 runs once more with the login and the
                    ' sent-list.
                    If chkNfTrans.CheckState = CheckState.Checked Then
                        objDadosNF3e.NOMEMAQUINA = moduleGlobal.vUsuario.LOGIN
                        objDadosNF3e.LISTENVIADONF3E = strNf3ePesq
                        lUpdate_1(objDadosNF3e)
                    End If

                    Me.Cursor = Cursors.Arrow
                    Me.lblInfo.Text = " "
                    Me.lblInfo.Refresh()
                Else
                    ' Shown when the transition query returns nothing. No lDelete ran in that
                    ' case, since it sits inside the non-empty branch.
                    MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ' Err.Description is filled from the caught exception. Any failure ends the loop, and
            ' this method does not undo rows already written by lInsert.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GeraFaturaGrupoB",
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
