' Regenerates the temporary NF3e table for group B bills of one month, reading the bills from the
' "nf" or "nftransicao" table chosen by a form checkbox or an override argument.
' GeraFaturaGrupoB_TabOrigen first reads the month's rows already flagged as sent and builds a SQL
' filter fragment that excludes them. It then runs the query, deletes the month's unsent rows,
' inserts one row per bill, and finishes with twelve lUpdate calls plus, in transition mode,
' lUpdate_1. ListaNumerosNF turns the user's bill selection into a numeric IN list for that
' fragment. A single entity object carries the filter, the delete key, every row and the update
' key, so its fields flow from one bill to the next and into the closing updates.
Option Strict Off
Option Explicit On

Partial Public Class frmExportaNF3E
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Fills the temporary NF3e table with group B bills of one month, read from "nf" or
    ''' "nftransicao". It collects the bills already flagged as sent, queries the pending ones,
    ''' deletes the month's unsent temp rows, inserts one row per bill, then runs the marking
    ''' updates. A query with no bills shows a message and leaves the table untouched.
    ''' </summary>
    Sub GeraFaturaGrupoB_TabOrigen(ByVal aintSegVia As Short, Optional ByVal astrMesAno As String = "", Optional ByVal adblNumNf As Double = 0, Optional ByVal aintBarras As Short = 0, Optional ByVal astrTabela As String = "")

        ' The Try also wraps the sent-list query and the config read, so an error there reaches
        ' the error box before any deletion has run, and the temporary table stays as it was.
        Try


            ' These locals live for the whole method, not per bill. A value that a call such as
            ' MaiorMenorMediaConsumos or MontaCodBarras leaves untouched carries over to the next
            ' bill.
            Dim num As Double
            ' cfop is read as a number and stored as CFOP; a null becomes 0.
            Dim cfop As Double
            Dim zona As String
            Dim livro As String
            Dim conta As String
            Dim rota As String
            Dim unid As Integer
            Dim cons As Integer
            Dim valortot As Double
            Dim valorliq As Double
            Dim codclas As String

            ' datavenc feeds both the stored DATAVENC and MontaCodBarras; it is not the date
            ' passed to the notice lookups.
            Dim datavenc As Date
            Dim banIdent As String
            Dim banco As String
            Dim mesano As String
            Dim anomes As String
            Dim strAnoMes As String
            ' MesanoRef holds the bill's MESANO_REF as a number and is written to MESANOREF, which
            ' overwrites the picker month that the delete key had set on the shared object.
            Dim MesanoRef As Integer
            Dim dataapr As Date
            Dim dataem As Date
            Dim dataproxleit As Date
            Dim dataleit As Date
            Dim dataleitant As Date
            Dim fase As String
            Dim ta As String
            Dim tensao1 As String
            Dim codhash As String
            Dim itensserv As String
            Dim itensimp As String
            Dim NSU As Integer
            Dim mensagemBandeira As String
            Dim irrigacao_aquicultura As Short
            Dim micro_geracao As Short

            ' codbarra and dvcodbarra start each bill from the stored columns; linhaDigitavel is
            ' only passed to MontaCodBarras and is never written to the row.
            Dim codbarra As String
            Dim dvcodbarra As String
            Dim linhaDigitavel As String
            Dim classe As String
            Dim num_med As String
            Dim const_med As Double

            Dim cpf_cgc As String
            Dim insc As String
            Dim rg As String
            Dim banco_des As String
            Dim agenc As String
            Dim cc As String
            Dim nome As String

            Dim cidade As String
            Dim distrito As String
            Dim bairro As String
            Dim end_rua As String
            Dim complement As String
            Dim numero As String
            Dim cep As String
            Dim uf As String
            Dim quadra As String
            Dim lote As String

            Dim entrega As Integer
            Dim cid_ent As String
            Dim dis_ent As String
            Dim bai_ent As String
            Dim rua_ent As String
            Dim num_ent As String
            Dim comp_ent As String
            Dim cep_ent As String
            Dim uf_ent As String
            Dim qua_ent As String
            Dim lot_ent As String
            Dim grupo As String
            Dim unid_id As Integer
            Dim cons_id As Integer

            Dim LeitPont As String
            Dim LeitAntPont As String

            Dim LeitInter As String
            Dim LeitAntInter As String
            Dim LeitFPonta As String
            Dim leitAntFPonta As String

            Dim rua_cons As String
            Dim cep_cons As String
            Dim UF_cons As String
            Dim cnpj_cons As String
            Dim insc_cons As String
            Dim rg_cons As String
            Dim nome_cons As String
            Dim nome_cons_conjuge As String
            Dim regiao As String

            Dim leit As Double
            Dim leitant As Double
            Dim cons_Faturado As Double
            Dim cons_Lido As Double
            Dim consResiduo As Double
            Dim valorConsumo As Double
            Dim diasConsumo As Integer
            Dim vlrDiario As Double
            Dim MediaConsumoDiario As Double

            Dim MaiorConsumo As Double
            Dim MesMaiorConsumo As String
            Dim MenorConsumo As Double
            Dim MesMenorConsumo As String
            Dim MediaConsumo3 As Double

            Dim leitura_reverso_atual As Double
            Dim leitura_reverso_anter As Double
            Dim kwh_reverso_fat As Double
            Dim kwh_reverso_res As Double
            Dim kwh_reverso_lid As Double

            Dim leit_irrigante_atual As Double
            Dim leit_irrigante_anter As Double
            Dim kwh_irrigante_fat As Double
            Dim kwh_irrigante_lid As Double

            Dim tarifa_branca As Short

            Dim leitura_ponta_anter As Double
            Dim leitura_ponta_atual As Double
            Dim leitura_inter_anter As Double
            Dim leitura_inter_atual As Double
            Dim leitura_forap_anter As Double
            Dim leitura_forap_atual As Double

            Dim residuo_ponta As Double
            Dim residuo_inter As Double
            Dim residuo_forap As Double
            Dim consumo_ponta As Double
            Dim consumo_inter As Double
            Dim consumo_forap As Double

            Dim baseicms As Double
            Dim aliqicms As Double
            Dim vlricms As Double
            Dim baseicms1 As Double
            Dim aliqicms1 As Double
            Dim vlricms1 As Double
            Dim basepis As Double
            Dim aliqpis As Double
            Dim vlrpis As Double
            Dim basecofins As Double
            Dim aliqcofins As Double
            Dim vlrcofins As Double
            Dim baseicmstotal As Double
            Dim vlricmstotal As Double

            Dim registro As Integer
            Dim DenconsVlrMedio As Double
            Dim LiqconsVlrMedio As Double
            Dim dec_meta As Double
            Dim fec_meta As Double
            Dim dic_meta As Double
            Dim fic_meta As Double
            Dim dmic As Double
            Dim dec_rea As Double
            Dim fec_rea As Double
            Dim dic_rea As Double
            Dim fic_rea As Double
            Dim dmic_rea As Double
            Dim refindicador As String

            Dim ret_irpj As Double
            Dim ret_pis As Double
            Dim ret_csll As Double
            Dim ret_cofins As Double
            Dim comp_energia As Double
            Dim comp_transmissao As Double
            Dim comp_distribuicao As Double
            Dim comp_encargos_setoriais As Double

            ' Mensagem holds the per-bill text (social tariff or notice) and is cleared at the
            ' start of each pass; msgFatura is what reaches MENSAGEM once the header and NSU lines
            ' are prefixed.
            Dim Mensagem As String
            Dim msgFatura As String
            ' SalAcum is set on every pass, either to the unit's summed compensation balance or to
            ' 0, so one bill's balance never carries into the next.
            Dim SalAcum As Double

            Dim arsMsg As String
            ' auxbandeira receives BuscaBandeira's result for each bill and is stored as BANDEIRA.
            Dim auxbandeira As Integer
            Dim strCodMsg As String
            ' aux is not assigned anywhere in this method; it is passed to every BuscaBandeira
            ' call, starting from Date's default value.
            Dim aux As Date
            Dim auxMsgRevCadastral As String
            Dim vlrReaviso As Double
            ' i drives the twelve lUpdate passes, with AUXIMP running from 0 to 11 after the
            ' insert loop.
            Dim i As Integer
            ' oTempFaturaNF3EB is one instance that serves as the select filter, the delete key,
            ' every inserted row and the update key. Its fields are never cleared between bills,
            ' so a field not assigned in a pass keeps the previous bill's value. In the "nf"
            ' branch the REAVISO fields are never assigned at all.
            Dim oGDCompensacao As New dalmera.ENTIDADE.entidadeGDCompensacao
            ' Each repository and entity pair follows one pattern: the o-object's fields act as
            ' the filter, and the repository returns a collection that is held late-bound in the
            ' matching p-variable.
            Dim rGDCompensacao As New dalmera.BLL.Repositorio.repositorioGDCompensacao
            ' pGDCompensacao is typed Object, so Count and For Each on it are resolved at run
            ' time, which Option Strict Off permits.
            Dim pGDCompensacao As Object

            ' oNf carries only the SQL fragment, in TA; rNf runs it, and the bills come back in
            ' pNf.
            Dim oNf As New dalmera.ENTIDADE.entidadeNf
            Dim rNf As New dalmera.BLL.Repositorio.repositorioNf
            Dim pNf As Object

            ' The transition trio mirrors the nf one and is used only when istrTabela is
            ' "nftransicao".
            Dim oNfTransicao As New dalmera.ENTIDADE.entidadeNfTransicao
            Dim rNfTransicao As New dalmera.BLL.Repositorio.repositorioNfTransicao
            Dim pNfTransicao As Object

            Dim oTempFaturaNF3EB As New dalmera.ENTIDADE.entidadeTempFaturaNF3EB
            ' rTempFaturaNF3EB is called directly only for the sent-list Select_1; deletion,
            ' insertion and the updates go through the form's lDelete, lInsert, lUpdate and
            ' lUpdate_1 helpers.
            Dim rTempFaturaNF3EB As New dalmera.BLL.Repositorio.repositorioTempFaturaNF3EB
            Dim pTempFaturaNF3EB As Object
            ' CountProx counts bills inserted in the nf branch; the transition loop does not
            ' advance it.
            Dim CountProx As Double = 0
            ' First use of the shared object: it selects the rows of the picker month that are
            ' already flagged as sent. Their NUMNF values feed the NOT IN filter below.
            oTempFaturaNF3EB.ENVIADONF3E = True
            oTempFaturaNF3EB.MESANOREF = Format(dtpMesAno.Value, "yyyyMM")
            ' Select_1 receives the freshly created object with ENVIADONF3E and MESANOREF set, and
            ' returns the matching rows as a late-bound collection.
            pTempFaturaNF3EB = rTempFaturaNF3EB.Select_1(oTempFaturaNF3EB)
            ' strSQL collects only AND-prefixed WHERE fragments; strListNF3e holds the
            ' comma-joined numbers of the sent bills.
            Dim strSQL As String
            Dim strListNF3e As String
            ' A Count of zero means nothing has been sent yet for the month, so the list is left
            ' empty.
            If pTempFaturaNF3EB.Count <> 0 Then
                strListNF3e = String.Empty
                For Each pf As dalmera.ENTIDADE.entidadeTempFaturaNF3EB In pTempFaturaNF3EB
                    ' Builds "n1,n2,...," and then drops the final comma. With no sent rows the
                    ' list stays empty and no NOT IN clause is added.
                    strListNF3e += Convert.ToString(pf.NUMNF) + ","
                Next
                ' Trace: sent numbers 101 and 205 build "101,205," and the Remove leaves
                ' "101,205". This line is reached only with at least one row, so the string is
                ' never empty here.
                strListNF3e = strListNF3e.Remove(strListNF3e.Length - 1)
            Else
                strListNF3e = String.Empty
            End If

            ' A blank or "-1" setting means there is no default message. aMsg is used only when a
            ' bill has no message of its own.
            Dim aMsg As String = moduleGlobal.GetConfig("fatura.mensagem", Nothing, Nothing, "")
            ' Or evaluates both sides; the first test also treats a setting made only of spaces as
            ' blank.
            If Len(Trim(aMsg)) = 0 Or aMsg = "-1" Then
                aMsg = ""
            End If

            ' The day from UltimoDiaMes is joined with the picker's "MM/yyyy" and converted to
            ' Date by the current culture, so that culture must read the day first. This value is
            ' used only as the due-date argument of the notice lookups.
            Dim datavencAUX As Date = UltimoDiaMes(dtpMesAno.Value.Month, dtpMesAno.Value.Year) & "/" & Format(dtpMesAno.Value, "MM/yyyy")

            ' The checkbox picks the source table, and a non-empty astrTabela overrides it. Only
            ' "nf" and "nftransicao" (any case) reach a branch; any other name ends the method
            ' with no rows and no message.
            istrTabela = IIf(chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")
            istrGrupo = "B"
            
            ' The override replaces only the table choice. The checkbox still governs SEGVIA 3,
            ' barcode building and lUpdate_1 further down.
            If astrTabela <> "" Then
                istrTabela = astrTabela
            End If

            ' Reprints (aintSegVia > 0) take the month from astrMesAno, which must then be yyyyMM
            ' text; otherwise the picker month is used. The sent list and the deletion always use
            ' the picker month.
            If aintSegVia > 0 Then
                ' strAnoMes drives the SQL month, the social-tariff month, the tariff-flag date,
                ' and the astrMesAno and registro values set at the end of each pass.
                strAnoMes = astrMesAno
            Else
                strAnoMes = Format(dtpMesAno.Value, "yyyyMM")
            End If

            ' The label is set before the query, so the user sees a status text during the select.
            lblInfo.Text = "Aguarde, buscando as faturas..."
            ' DoEvents repaints the label but also processes queued input, so the form can take
            ' clicks while the run is in progress.
            Application.DoEvents()

            ' strSQL starts as Nothing, and += treats it as empty. Every fragment begins with AND,
            ' so the text handed over in TA must follow an existing condition. CInt with the
            ' invariant culture keeps the month as plain digits.
            strSQL += "  AND FATURAS.ANOMES_FAT = " & CInt(strAnoMes).ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & vbNewLine

            ' The group filter is fixed text; istrGrupo is not used to build it.
            strSQL += "  AND FATURAS.GRUPO = 'B' "
            ' Example: with "101,205" the fragment reads " AND FATURAS.NUMNF NOT IN (101,205) ".
            If Not String.IsNullOrEmpty(strListNF3e) Then
                strSQL += " AND FATURAS.NUMNF NOT IN (" + strListNF3e + ") "
            End If
            ' listNF3eSelecionada must end with a separator, because its last character is cut off
            ' here, in place. ListaNumerosNF re-parses every entry as a number, so only numeric
            ' text reaches the IN list.
            If Not String.IsNullOrEmpty(listNF3eSelecionada) Then
                ' Example: "1001,1002," becomes "1001,1002" before it is re-parsed.
                listNF3eSelecionada = listNF3eSelecionada.Remove(listNF3eSelecionada.Length - 1)
                ' The IN filter and the NOT IN filter can both apply, so a selected bill that is
                ' already sent stays excluded.
                strSQL += " AND FATURAS.NUMNF IN (" + ListaNumerosNF(listNF3eSelecionada) + ") "
            End If
            ' For this company acronym, only billing units in the RJ state are exported.
            If gstrEmpresa_Sigla = "ALNETO" Then
                ' The fragments name FATURAS and UC_FATURAMENTO, so the repository query that
                ' receives TA must expose tables under those names.
                strSQL += " AND UC_FATURAMENTO.UF = 'RJ' "
            End If

            ' Both branches follow the same steps. The "nftransicao" branch also fills the notice
            ' fields and calls VerificaCriaTempItemFatura_NF3e for each bill.
            If istrTabela.ToUpper = "NF" Then
                ' The SQL fragment travels in the entity's TA property, the only field set on oNf.
                oNf.TA = strSQL
                ' SelectOthersTables_15 returns entidadeNf items, each carrying the
                ' entidadeUCFATURAMENTO, entidadeCLASSE and entidadeCONSUM sub-objects read in the
                ' loop.
                pNf = rNf.SelectOthersTables_15(oNf)
                ' The delete and all inserts happen only inside this non-empty case.
                If pNf.Count <> 0 Then

                    ' DoEvents after each label change lets the form repaint before the next
                    ' blocking database call.
                    lblInfo.Text = "Aguarde, limpando dados temporários..."
                    Application.DoEvents()


                    ' Rows of the month not yet flagged as sent are deleted before regenerating,
                    ' so a rerun does not duplicate them. Rows already sent are kept and are also
                    ' kept out of the query by strListNF3e. ENVIADONF3E stays False on the shared
                    ' object, so every insert below carries False.
                    oTempFaturaNF3EB.ENVIADONF3E = False
                    oTempFaturaNF3EB.MESANOREF = Format(dtpMesAno.Value, "yyyyMM")
                    ' lDelete takes the shared object as its key; at this point the only fields
                    ' set on it in this method are the sent flag and the month.
                    lDelete(oTempFaturaNF3EB)

                    lblInfo.Text = "Aguarde, gerando as faturas..."
                    Application.DoEvents()

                    ' The bar is sized to the number of bills and advanced by one after each
                    ' insert.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, pNf.Count, "")
                    ' Each pass reads one bill, derives its defaults and totals, fills every
                    ' mapped field of the shared object, and inserts it.
                    For Each p As dalmera.ENTIDADE.entidadeNf In pNf
                        If CountProx = 697 Then CountProx = CountProx

                        ' DBNull fields fall back to defaults. With Option Strict Off, string
                        ' defaults such as "0" convert implicitly to the numeric variable.
                        num = IIf(IsDBNull(p.NUMNF), 0, p.NUMNF)
                        cfop = IIf(IsDBNull(p.CFOP), 0, p.CFOP)
                        ' Numeric keys are zero-padded to fixed widths: zone 7 becomes "007", book
                        ' 3 becomes "03", account 42 becomes "000042". These padded texts are the
                        ' keys passed to the notice, GD and barcode calls.
                        zona = Format(IIf(IsDBNull(p.ZONA), "0", p.ZONA), "000")
                        livro = Format(IIf(IsDBNull(p.LIVRO), "0", p.LIVRO), "00")
                        conta = Format(IIf(IsDBNull(p.CONTA), "0", p.CONTA), "000000")
                        rota = Format(IIf(IsDBNull(p.ROTA), "0", p.ROTA), "000000000")
                        ' unid and cons are the bill's own unit and consumer ids; unid_id and
                        ' cons_id further down come from the unit record and decide which party is
                        ' printed.
                        unid = IIf(IsDBNull(p.UNID_ID), "0", p.UNID_ID)
                        cons = IIf(IsDBNull(p.CONS_ID), "0", p.CONS_ID)
                        ' valorliq, not valortot, is the amount handed to MontaCodBarras.
                        valortot = IIf(IsDBNull(p.VALORTOT), 0, p.VALORTOT)
                        valorliq = IIf(IsDBNull(p.VALORLIQ), 0, p.VALORLIQ)

                        ' codclas is padded to four digits before any test, so class 5 becomes
                        ' "0005", whose first two characters "00" fall below the 51 to 57 range.
                        codclas = Format(IIf(IsDBNull(p.CODCLAS), "0", p.CODCLAS), "0000")
                        ' The tariff flag is looked up for the first day of the billing month. The
                        ' date is built as "01/MM/yyyy" and parsed with the current culture, so a
                        ' day-first culture is required.
                        auxbandeira = BuscaBandeira(CDate("01/" & Mid(strAnoMes, 5, 2) & "/" & Mid(strAnoMes, 1, 4)), aux, codclas)
                        ' The "1900-01-01" fallback is text that Option Strict Off converts to a
                        ' Date; it then appears as "1900-01-01" in the stored date fields.
                        datavenc = IIf(IsDBNull(p.DATAVENC), "1900-01-01", p.DATAVENC)
                        ' banIdent and banco are stored with the single-space guard when empty.
                        banIdent = IIf(IsDBNull(p.BANIDENT), "", p.BANIDENT)

                        banco = IIf(IsDBNull(p.BANCO_FATUR), "", p.BANCO_FATUR)
                        ' mesano is passed to MontaCodBarras and stored as MESANO.
                        mesano = IIf(IsDBNull(p.MESANO), "", p.MESANO)

                        anomes = IIf(IsDBNull(p.MESANO), "", p.ANOMES_FAT)
                        ' MesanoRef is numeric, so a null is stored as 0.
                        MesanoRef = IIf(IsDBNull(p.MESANO_REF), 0, p.MESANO_REF)
                        dataapr = IIf(IsDBNull(p.DATAAPR), "1900-01-01", p.DATAAPR)
                        dataem = IIf(IsDBNull(p.DATAEM), "1900-01-01", p.DATAEM)

                        dataproxleit = IIf(IsDBNull(p.DATAPROXLEIT), "1900-01-01", p.DATAPROXLEIT)

                        dataleit = IIf(IsDBNull(p.DATALEIT), "1900-01-01", p.DATALEIT)
                        dataleitant = IIf(IsDBNull(p.DATALEITANT), "1900-01-01", p.DATALEITANT)

                        ' A null phase, tariff code or voltage falls back to a fixed default
                        ' rather than blank.
                        fase = Trim(IIf(IsDBNull(p.FASE), "M", p.FASE))
                        ta = Trim(IIf(IsDBNull(p.TA), "01B100", p.TA))
                        tensao1 = Trim(IIf(IsDBNull(p.TENSAO), "220", p.TENSAO))
                        ' codhash is stored as CODHASH and is not passed to the barcode call.
                        codhash = Trim(IIf(IsDBNull(p.CODHASH), "", p.CODHASH))
                        ' itensserv is the only source for every BuscaValorItem, BuscaVlrItem and
                        ' BuscaRefItem call below; an empty text is still passed to them.
                        itensserv = Trim(IIf(IsDBNull(p.ITENSSERV), "", p.ITENSSERV))
                        ' itensimp is copied to ITENSIMP unchanged apart from the trim.
                        itensimp = Trim(IIf(IsDBNull(p.ITENSIMP), "", p.ITENSIMP))
                        ' NSU defaults to 0, which leaves the NSU line out of msgFatura.
                        NSU = IIf(IsDBNull(p.NSU), "0", p.NSU)
                        ' mensagemBandeira comes from the bill and is stored as MENSAGEM_BANDEIRA,
                        ' separately from the BANDEIRA code that BuscaBandeira returns.
                        mensagemBandeira = Trim(IIf(IsDBNull(p.MENSAGEM_BANDEIRA), "", p.MENSAGEM_BANDEIRA))

                        ' irrigacao_aquicultura and micro_geracao are Short flags; a micro_geracao
                        ' of 1 switches on the compensation balance lookup.
                        irrigacao_aquicultura = IIf(IsDBNull(p.IRRIGACAO_AQUICULTURA), "0", p.IRRIGACAO_AQUICULTURA)
                        micro_geracao = IIf(IsDBNull(p.MICRO_GERACAO), "0", p.MICRO_GERACAO)

                        Mensagem = ""
                        ' Class codes starting with 9 get the social tariff text, but only for the
                        ' six listed months. When astrMesAno is empty it is filled from strAnoMes
                        ' first.
                        If Microsoft.VisualBasic.Strings.Left(codclas, 1) = "9" Then
                            ' astrMesAno is a ByVal parameter, so filling it here changes only
                            ' this call's copy.
                            If Len(Trim(astrMesAno)) = 0 Then
                                astrMesAno = Mid(strAnoMes, 5, 2) & "/" & Mid(strAnoMes, 1, 4)
                            End If

                            If astrMesAno = "09/2010" Or _
                               astrMesAno = "10/2010" Or _
                               astrMesAno = "11/2010" Or _
                               astrMesAno = "12/2010" Or _
                               astrMesAno = "01/2011" Or _
                               astrMesAno = "02/2011" Then
                                Mensagem += "TARIFA SOCIAL DE ENERGIA ELETRICA PARA TODAS AS" & vbNewLine
                                Mensagem += "FAMILIAS QUE ESTEJAM INSCRITAS NO CADASTRO UNICO" & vbNewLine
                                Mensagem += "DE PROGRAMAS SOCIAIS, E SEUS MORADORES QUE" & vbNewLine
                                Mensagem += "RECEBAM BENEFICIOS DE PRESTACAO DA ASSISTENCIA" & vbNewLine
                                Mensagem += "SOCIAL CONFORME LEI Nº 12.212 DE 2010." & vbNewLine
                                Mensagem += "QUALQUER DUVIDA, FAVOR DIRIGIR-SE A " & gstrEmpresa_Sigla & "."
                            End If
                        End If

                        ' The low-income message is fetched for every bill. For the classes
                        ' matched below it is replaced by the registration-review result, even
                        ' when that result is empty.
                        arsMsg = Trim(moduleGlobal.GetMsgBaixaRenda(Format(dtpMesAno.Value, "yyyyMM"), zona, livro, conta, datavencAUX))

                        ' And binds tighter than Or, so this reads as (51 to 57) or 72. Class
                        ' "5500" and "7200" take the registration-review message; "5800" does not.
                        ' And/Or do not short-circuit, so all three CDbl calls always run and need
                        ' the first two characters of codclas to be numeric.
                        If CDbl(Microsoft.VisualBasic.Strings.Left(codclas, 2)) >= 51 And CDbl(Microsoft.VisualBasic.Strings.Left(codclas, 2)) <= 57 Or CDbl(Microsoft.VisualBasic.Strings.Left(codclas, 2)) = 72 Then
                            arsMsg = Trim(GetMsgRevCadastral(Format(dtpMesAno.Value, "yyyyMM"), zona, livro, conta, datavencAUX))
                        End If

                        ' The six 90-character slices are rejoined with no separators, so the net
                        ' effect is the first 540 characters of arsMsg. Mid past the end returns
                        ' an empty string, so a 200-character text passes whole and a
                        ' 600-character one loses its last 60. A non-empty notice also replaces
                        ' the social tariff text built above.
                        If arsMsg <> "" Then
                            Mensagem = ""
                            Mensagem = Mensagem & Mid(arsMsg, 1, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 91, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 181, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 271, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 361, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 451, 90)
                        End If


                        ' aintSegVia 1 marks a second copy, 2 a statement with no tax value, and
                        ' anything else gets no header. NSU is printed only when positive, padded
                        ' to ten digits: 123 becomes "0000000123". A bill's own Mensagem wins over
                        ' the configured default.
                        If aintSegVia = 1 Then
                            ' Example: aintSegVia 1, NSU 0 and an empty Mensagem give "SEGUNDA
                            ' VIA", a line break, and then aMsg.
                            msgFatura = "SEGUNDA VIA" & vbNewLine & _
                                        IIf(NSU > 0, "NSU: " & Format(NSU, "0000000000") & vbNewLine, "") & _
                                        IIf(Trim(Mensagem) <> "", Mensagem, aMsg)
                        ElseIf aintSegVia = 2 Then
                            msgFatura = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & vbNewLine & _
                                        IIf(NSU > 0, "NSU: " & Format(NSU, "0000000000") & vbNewLine, "") & _
                                        IIf(Trim(Mensagem) <> "", Mensagem, aMsg)
                        Else
                            ' With aintSegVia 0, NSU 0 and no bill message, msgFatura is just
                            ' aMsg, possibly empty, which is then stored below as a single space.
                            msgFatura = IIf(NSU > 0, "NSU: " & Format(NSU, "0000000000") & vbNewLine, "") & _
                                        IIf(Trim(Mensagem) <> "", Mensagem, aMsg)
                        End If

                        ' A barcode is built only when none is stored and the transition checkbox
                        ' is off. codbarra and dvcodbarra are read afterwards, so MontaCodBarras
                        ' must return them through its arguments.
                        codbarra = Trim(IIf(IsDBNull(p.CODBARRA), "", p.CODBARRA))
                        dvcodbarra = Trim(IIf(IsDBNull(p.DVCODBARRA), "", p.DVCODBARRA))
                        If Len(codbarra) = 0 And chkNfTrans.CheckState = CheckState.Unchecked Then
                            ' A stored barcode is kept as is. Only an empty one triggers this
                            ' call, so a rerun reuses the barcode the bill row already carries.
                            ModuloGlobal.MontaCodBarras(num, mesano, valorliq, zona, livro, conta, codbarra, dvcodbarra, datavenc, linhaDigitavel, "")
                        End If

                        ' Region defaults to "U". Only class-9 bills with region "R" get "
                        ' (RURAL)" appended to the class description.
                        regiao = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.REGIAO), "U", p.entidadeUCFATURAMENTO.REGIAO))

                        ' Example: class "9100" with region "R" gives the description plus "
                        ' (RURAL)"; class "1000" in region "R" gets no suffix.
                        classe = Trim(IIf(IsDBNull(p.entidadeCLASSE.DESCRICAO), "", p.entidadeCLASSE.DESCRICAO)) & _
                                 IIf(Microsoft.VisualBasic.Strings.Left(codclas, 1) = "9", IIf(regiao = "R", " (RURAL)", ""), "")

                        num_med = Trim(IIf(IsDBNull(p.NUM_MED), "", p.NUM_MED))
                        ' const_med is a Double; a null becomes 0.
                        const_med = IIf(IsDBNull(p.CONST_MED), "0", p.CONST_MED)

                        ' These unit-record documents are printed only when the bill's consumer
                        ' matches the unit's consumer.
                        cpf_cgc = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CPF_CNPJ), "", p.entidadeUCFATURAMENTO.CPF_CNPJ))
                        insc = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.INSC), "", p.entidadeUCFATURAMENTO.INSC))
                        rg = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.RG), "", p.entidadeUCFATURAMENTO.RG))
                        ' banco_des holds AGENC and agenc holds CC. Each goes back to AGENC and CC
                        ' respectively when the row is filled.
                        banco_des = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.AGENC), "", p.entidadeUCFATURAMENTO.AGENC))
                        agenc = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CC), "", p.entidadeUCFATURAMENTO.CC))
                        ' nome, the unit's name, is always stored as NOMECONS, and also as REFCONS
                        ' when the consumers match.
                        nome = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.NOME), "", p.entidadeUCFATURAMENTO.NOME))

                        ' The address fields come from the unit record and map one to one onto the
                        ' row, with END going to RUA.
                        cidade = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CIDADE), "", p.entidadeUCFATURAMENTO.CIDADE))
                        distrito = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.DISTRITO), "", p.entidadeUCFATURAMENTO.DISTRITO))
                        bairro = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.BAIRRO), "", p.entidadeUCFATURAMENTO.BAIRRO))
                        end_rua = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.END), "", p.entidadeUCFATURAMENTO.END))
                        numero = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.NUMERO), "", p.entidadeUCFATURAMENTO.NUMERO))
                        complement = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.COMPLEMENT), "", p.entidadeUCFATURAMENTO.COMPLEMENT))
                        cep = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CEP), "", p.entidadeUCFATURAMENTO.CEP))
                        uf = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.UF), "", p.entidadeUCFATURAMENTO.UF))
                        lote = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.LOTE), "", p.entidadeUCFATURAMENTO.LOTE))
                        quadra = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.QUADRA), "", p.entidadeUCFATURAMENTO.QUADRA))

                        ' entrega is stored as ENTREGA; the delivery address fields that follow
                        ' are copied whatever its value.
                        entrega = IIf(IsDBNull(p.entidadeUCFATURAMENTO.ENTREGA), "0", p.entidadeUCFATURAMENTO.ENTREGA)
                        cid_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CID_ENTREGA), "", p.entidadeUCFATURAMENTO.CID_ENTREGA))
                        dis_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.DIS_ENTREGA), "", p.entidadeUCFATURAMENTO.DIS_ENTREGA))
                        bai_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.BAI_ENTREGA), "", p.entidadeUCFATURAMENTO.BAI_ENTREGA))
                        rua_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.END_ENTREGA), "", p.entidadeUCFATURAMENTO.END_ENTREGA))
                        num_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.NUM_ENTREGA), "", p.entidadeUCFATURAMENTO.NUM_ENTREGA))
                        comp_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", p.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                        cep_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CEP_ENTREGA), "", p.entidadeUCFATURAMENTO.CEP_ENTREGA))
                        uf_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.UF_ENTREGA), "", p.entidadeUCFATURAMENTO.UF_ENTREGA))
                        lot_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.LOT_ENTREGA), "", p.entidadeUCFATURAMENTO.LOT_ENTREGA))
                        qua_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.QUA_ENTREGA), "", p.entidadeUCFATURAMENTO.QUA_ENTREGA))

                        ' grupo is the unit's own group text, stored as GRUPO; the SQL filter
                        ' already limited FATURAS.GRUPO to 'B'.
                        grupo = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.GRUPO), "", p.entidadeUCFATURAMENTO.GRUPO))
                        unid_id = IIf(IsDBNull(p.entidadeUCFATURAMENTO.UNID_ID), "0", p.entidadeUCFATURAMENTO.UNID_ID)
                        cons_id = IIf(IsDBNull(p.entidadeUCFATURAMENTO.CONS_ID), "0", p.entidadeUCFATURAMENTO.CONS_ID)

                        ' nome_cons is used for REFCONS only when the bill's consumer differs from
                        ' the unit's.
                        nome_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.NOME), "", p.entidadeCONSUM.NOME))
                        nome_cons_conjuge = Trim(IIf(IsDBNull(p.entidadeCONSUM.NOME_CONJUGE), "", p.entidadeCONSUM.NOME_CONJUGE))
                        ' The spouse name is printed only when the unit's CONJUGE_FATURA is
                        ' non-zero.
                        Dim CONJUGE_FATURA As Int16 = p.entidadeUCFATURAMENTO.CONJUGE_FATURA
                        If CONJUGE_FATURA = 0 Then
                            nome_cons_conjuge = ""
                        End If

                        ' For micro-generation units the balance is the sum of SALDO_ATUAL over
                        ' every compensation row of the unit, with nulls counted as 0: rows of 120
                        ' and 30 give 150. Other units get 0. All five filter fields are
                        ' reassigned on each use because oGDCompensacao is reused.
                        If micro_geracao = 1 Then
                            oGDCompensacao.ZONA = zona
                            oGDCompensacao.LIVRO = livro
                            oGDCompensacao.CONTA = conta
                            oGDCompensacao.CONS_ID = cons
                            oGDCompensacao.UNID_ID = unid
                            ' Select returns every compensation row that matches the five keys; an
                            ' empty result leaves SalAcum at 0.
                            pGDCompensacao = rGDCompensacao.Select(oGDCompensacao)
                            If pGDCompensacao.Count <> 0 Then
                                SalAcum = 0
                                For Each p2 As dalmera.ENTIDADE.entidadeGDCompensacao In pGDCompensacao
                                    ' A DBNull balance adds 0 instead of failing the sum.
                                    SalAcum += IIf(IsDBNull(p2.SALDO_ATUAL), 0, p2.SALDO_ATUAL)
                                Next
                            Else
                                SalAcum = Convert.ToDouble("0")
                            End If
                        Else
                            SalAcum = Convert.ToDouble("0")
                        End If

                        ' In this branch a null consumer INSC becomes "0", which has length 1, so
                        ' the Len(insc_cons) > 0 tests below pick insc_cons and never rg_cons for
                        ' it. The "nftransicao" branch defaults these fields to empty instead.
                        cep_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.CEP), "0", p.entidadeCONSUM.CEP))
                        UF_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.UF), ".", p.entidadeCONSUM.UF))
                        cnpj_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.CGC), "0", p.entidadeCONSUM.CGC))
                        insc_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.INSC), "0", p.entidadeCONSUM.INSC))
                        rg_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.RG), "0", p.entidadeCONSUM.RG))

                        ' Only a value of 1 adds the time-of-use amounts; any other value stores
                        ' the base items as read.
                        tarifa_branca = IIf(IsDBNull(p.TARIFA_BRANCA), 0, p.TARIFA_BRANCA)

                        ' Each value is looked up by item code in the itensserv text. An item
                        ' absent from that text gets whatever the helper returns for a missing
                        ' code.
                        leitura_ponta_anter = BuscaValorItem(itensserv, "0302990061", "")
                        leitura_ponta_atual = BuscaValorItem(itensserv, "0302990062", "")
                        leitura_inter_anter = BuscaValorItem(itensserv, "0302990063", "")
                        leitura_inter_atual = BuscaValorItem(itensserv, "0302990064", "")
                        leitura_forap_anter = BuscaValorItem(itensserv, "0302990065", "")
                        leitura_forap_atual = BuscaValorItem(itensserv, "0302990066", "")

                        ' The residuo values are stored in the row but are not added to any total.
                        residuo_ponta = BuscaValorItem(itensserv, "0302990067", "")
                        residuo_inter = BuscaValorItem(itensserv, "0302990068", "")
                        residuo_forap = BuscaValorItem(itensserv, "0302990069", "")
                        consumo_ponta = BuscaValorItem(itensserv, "0302010190", "")
                        consumo_inter = BuscaValorItem(itensserv, "0302010290", "")
                        consumo_forap = BuscaValorItem(itensserv, "0302010390", "")

                        ' These reads use BuscaVlrItem, a two-argument helper distinct from
                        ' BuscaValorItem above; both search itensserv by item code.
                        leit = BuscaVlrItem(itensserv, "0302990039")
                        leitant = BuscaVlrItem(itensserv, "0302990040")
                        cons_Faturado = BuscaVlrItem(itensserv, "0302010009")
                        ' cons_Lido is also the input that MaiorMenorMediaConsumos receives, along
                        ' with the unit and consumer ids.
                        cons_Lido = BuscaVlrItem(itensserv, "030201008")
                        consResiduo = BuscaVlrItem(itensserv, "0302020998")
                        valorConsumo = BuscaVlrItem(itensserv, "030202009")

                        ' With tarifa_branca = 1 the three period values are added to both
                        ' valorConsumo and cons_Faturado. For example, 10 + 20 + 70 on a base of 0
                        ' gives 100 for each.
                        If tarifa_branca = 1 Then
                            valorConsumo = valorConsumo + consumo_ponta + consumo_inter + consumo_forap
                            cons_Faturado = cons_Faturado + consumo_ponta + consumo_inter + consumo_forap
                        End If

                        ' DateDiff counts whole days from the previous reading to the current one.
                        ' When both dates fall back to the same default or are equal, diasConsumo
                        ' is 0, and the Double divisions below give Infinity or NaN instead of
                        ' throwing. Example: 30 days with valorConsumo 150.00 gives vlrDiario
                        ' 5.00, and cons_Faturado 300 gives MediaConsumoDiario 10.
                        diasConsumo = DateDiff(DateInterval.Day, dataleitant, dataleit)
                        vlrDiario = Arredondar(valorConsumo / diasConsumo, 2)
                        MediaConsumoDiario = Arredondar(cons_Faturado / diasConsumo, 0)
                        ' The max, min, three-month average and their months are written straight
                        ' into the row. They are not reset per bill, so this call has to set all
                        ' five outputs every time.
                        MaiorMenorMediaConsumos(unid, cons, cons_Lido, MaiorConsumo, MenorConsumo, MediaConsumo3, MesMaiorConsumo, MesMenorConsumo)

                        ' The reverso and irrigante values, taxes, indicators and withholdings
                        ' below each come from one item code and are copied unchanged into the
                        ' row.
                        leitura_reverso_atual = BuscaVlrItem(itensserv, "0302990049")
                        leitura_reverso_anter = BuscaVlrItem(itensserv, "0302990050")

                        kwh_reverso_fat = BuscaVlrItem(itensserv, "0302020995")
                        kwh_reverso_res = BuscaVlrItem(itensserv, "0302020997")
                        kwh_reverso_lid = BuscaVlrItem(itensserv, "0302020996")

                        leit_irrigante_atual = BuscaVlrItem(itensserv, "0302990051")
                        leit_irrigante_anter = BuscaVlrItem(itensserv, "0302990052")

                        kwh_irrigante_lid = BuscaVlrItem(itensserv, "0302990053")
                        kwh_irrigante_fat = BuscaVlrItem(itensserv, "0302990054")

                        ' Two ICMS sets are read, each with a base, a rate and an amount, plus a
                        ' separate total pair further down; none of them is recomputed here.
                        baseicms = BuscaVlrItem(itensserv, "0302030001")
                        aliqicms = BuscaVlrItem(itensserv, "0302030002")
                        vlricms = BuscaVlrItem(itensserv, "0302030009")
                        baseicms1 = BuscaVlrItem(itensserv, "0302030003")
                        aliqicms1 = BuscaVlrItem(itensserv, "0302030013")
                        vlricms1 = BuscaVlrItem(itensserv, "0302030010")

                        ' The PIS and COFINS rates come from codes in the 03029903 range, while
                        ' their bases and amounts come from 030202 codes.
                        basepis = BuscaVlrItem(itensserv, "0302020033")
                        aliqpis = BuscaVlrItem(itensserv, "0302990303")
                        vlrpis = BuscaVlrItem(itensserv, "0302020029")
                        basecofins = BuscaVlrItem(itensserv, "0302020034")
                        aliqcofins = BuscaVlrItem(itensserv, "0302990304")
                        vlrcofins = BuscaVlrItem(itensserv, "0302020030")

                        Dim vlrconsutrib As Double
                        ' vlrconsutrib re-reads the item amounts for consumption, ICMS, PIS and
                        ' COFINS from itensserv, so it leaves out the time-of-use additions made
                        ' to valorConsumo above. Example: 100.00 + 18.00 + 1.65 + 7.60 = 127.25.
                        vlrconsutrib = BuscaVlrItem(itensserv, "030202009") + BuscaVlrItem(itensserv, "0302030009") + BuscaVlrItem(itensserv, "0302020029") + BuscaVlrItem(itensserv, "0302020030")

                        ' The ICMS totals are read as given, not summed from the two ICMS sets.
                        baseicmstotal = BuscaVlrItem(itensserv, "0302030015")
                        vlricmstotal = BuscaVlrItem(itensserv, "0302030014")

                        ' Each indicator comes as a _meta and a _rea value read by code;
                        ' refindicador is read with BuscaRefItem and kept as text.
                        dec_meta = BuscaVlrItem(itensserv, "0302080101")
                        dec_rea = BuscaVlrItem(itensserv, "0302080001")
                        fec_meta = BuscaVlrItem(itensserv, "0302080102")
                        fec_rea = BuscaVlrItem(itensserv, "0302080002")
                        dic_meta = BuscaVlrItem(itensserv, "0302080103")
                        dic_rea = BuscaVlrItem(itensserv, "0302080003")
                        fic_meta = BuscaVlrItem(itensserv, "0302080104")
                        fic_rea = BuscaVlrItem(itensserv, "0302080004")
                        dmic = BuscaVlrItem(itensserv, "0302080105")
                        dmic_rea = BuscaVlrItem(itensserv, "0302080005")
                        refindicador = BuscaRefItem(itensserv, "0302080099")


                        ' The four withheld amounts come from 9090 codes and are stored in the
                        ' RET_ fields.
                        ret_irpj = BuscaVlrItem(itensserv, "9090000004")
                        ret_pis = BuscaVlrItem(itensserv, "9090000001")
                        ret_csll = BuscaVlrItem(itensserv, "9090000003")
                        ret_cofins = BuscaVlrItem(itensserv, "9090000002")

                        ' The compensation components are always zero in these rows.
                        comp_energia = 0
                        comp_transmissao = 0
                        comp_distribuicao = 0
                        comp_encargos_setoriais = 0
                        ' ocorrencia is looked up through BuscaRefItem with an eight-digit code,
                        ' shorter than the ten-digit codes above.
                        Dim ocorrencia As String = BuscaRefItem(itensserv, "90410000")

                        ' Transition mode always stores SEGVIA 3, whatever aintSegVia was.
                        oTempFaturaNF3EB.SEGVIA = IIf(chkNfTrans.CheckState = CheckState.Checked, 3, aintSegVia)
                        ' NOMEMAQUINA is filled with vUsuario.LOGIN on every row.
                        oTempFaturaNF3EB.NOMEMAQUINA = vUsuario.LOGIN
                        oTempFaturaNF3EB.NUMNF = num
                        oTempFaturaNF3EB.CFOP = cfop
                        ' Empty texts are stored as a single space throughout, so readers of the
                        ' table must treat " " as blank.
                        oTempFaturaNF3EB.ZONA = IIf(String.IsNullOrEmpty(zona), " ", zona)
                        oTempFaturaNF3EB.LIVRO = IIf(String.IsNullOrEmpty(livro), " ", livro)
                        oTempFaturaNF3EB.CONTA = IIf(String.IsNullOrEmpty(conta), " ", conta)
                        ' The bill's own ids are stored here, not the unit record's unid_id and
                        ' cons_id.
                        oTempFaturaNF3EB.CONS_ID = cons
                        oTempFaturaNF3EB.UNID_ID = unid
                        oTempFaturaNF3EB.ROTA = IIf(String.IsNullOrEmpty(rota), " ", rota)
                        oTempFaturaNF3EB.VALORTOT = valortot
                        oTempFaturaNF3EB.VALORLIQ = valorliq
                        oTempFaturaNF3EB.CODCLAS = IIf(String.IsNullOrEmpty(codclas), " ", codclas)
                        ' Dates are stored as yyyy-MM-dd text. A null source date is stored as its
                        ' fallback value.
                        oTempFaturaNF3EB.DATAVENC = Format(datavenc, "yyyy-MM-dd")
                        oTempFaturaNF3EB.BANIDENT = IIf(String.IsNullOrEmpty(banIdent), " ", banIdent)
                        oTempFaturaNF3EB.BANCO_FATUR = IIf(String.IsNullOrEmpty(banco), " ", banco)
                        oTempFaturaNF3EB.MESANO = IIf(String.IsNullOrEmpty(mesano), " ", mesano)
                        oTempFaturaNF3EB.ANOMES_FAT = IIf(String.IsNullOrEmpty(anomes), " ", anomes)
                        oTempFaturaNF3EB.MESANOREF = MesanoRef
                        oTempFaturaNF3EB.DATAAPR = Format(dataapr, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATAEMISSAO = Format(dataem, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATAPROXLEIT = Format(dataproxleit, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATALEIT = Format(dataleit, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATALEITANT = Format(dataleitant, "yyyy-MM-dd")
                        oTempFaturaNF3EB.FASE = IIf(String.IsNullOrEmpty(fase), " ", fase)
                        oTempFaturaNF3EB.TA = IIf(String.IsNullOrEmpty(ta), " ", ta)
                        oTempFaturaNF3EB.TENSAO = IIf(String.IsNullOrEmpty(tensao1), " ", tensao1)
                        oTempFaturaNF3EB.CODHASH = IIf(String.IsNullOrEmpty(codhash), " ", codhash)
                        ' VB identifiers ignore case, so codBarra here is the same variable as the
                        ' codbarra set above.
                        oTempFaturaNF3EB.CODBARRA = IIf(String.IsNullOrEmpty(codBarra), " ", codBarra)
                        oTempFaturaNF3EB.DVCODBARRA = IIf(String.IsNullOrEmpty(dvcodBarra), " ", dvcodBarra)
                        oTempFaturaNF3EB.DESCCLASSE = IIf(String.IsNullOrEmpty(classe), " ", classe)
                        oTempFaturaNF3EB.NUM_MED = IIf(String.IsNullOrEmpty(num_med), " ", num_med)
                        oTempFaturaNF3EB.CONST_MED = const_med

                        ' When the bill's consumer (cons) differs from the unit's registered
                        ' consumer (cons_id), the document, registration and name come from the
                        ' consumer record; otherwise they come from the unit. For the
                        ' registration, state registration wins over RG when present.
                        oTempFaturaNF3EB.CPF_CNPJ = IIf(cons_id <> cons, cnpj_cons, cpf_cgc)
                        ' Example: if cons is 10 and cons_id is 12, they differ, so RG_IE takes
                        ' insc_cons when it is non-empty and rg_cons otherwise; if both are 12, it
                        ' takes insc, or else rg.
                        oTempFaturaNF3EB.RG_IE = IIf(cons_id <> cons, IIf(Len(insc_cons) > 0, insc_cons, rg_cons), IIf(Len(insc) > 0, insc, rg))
                        ' CGC and INSC always come from the consumer record, whichever party is
                        ' printed in the fields above.
                        oTempFaturaNF3EB.CGC = IIf(String.IsNullOrEmpty(cnpj_cons), " ", cnpj_cons)
                        oTempFaturaNF3EB.INSC = IIf(Len(insc_cons) > 0, insc_cons, rg_cons)
                        oTempFaturaNF3EB.AGENC = IIf(String.IsNullOrEmpty(banco_des), " ", banco_des)
                        oTempFaturaNF3EB.CC = IIf(String.IsNullOrEmpty(agenc), " ", agenc)
                        oTempFaturaNF3EB.NOMECONS = IIf(String.IsNullOrEmpty(nome), " ", nome)
                        ' REFCONS has no single-space guard, so an empty name is stored as an
                        ' empty string.
                        oTempFaturaNF3EB.REFCONS = IIf(cons_id <> cons, nome_cons, nome)
                        oTempFaturaNF3EB.NOME_CONJUGE = IIf(String.IsNullOrEmpty(nome_cons_conjuge), " ", nome_cons_conjuge)


                        oTempFaturaNF3EB.CIDADE = IIf(String.IsNullOrEmpty(cidade), " ", cidade)
                        oTempFaturaNF3EB.DISTRITO = IIf(String.IsNullOrEmpty(distrito), " ", distrito)
                        oTempFaturaNF3EB.BAIRRO = IIf(String.IsNullOrEmpty(bairro), " ", bairro)
                        oTempFaturaNF3EB.RUA = IIf(String.IsNullOrEmpty(end_rua), " ", end_rua)
                        oTempFaturaNF3EB.NUMERO = IIf(String.IsNullOrEmpty(numero), " ", numero)
                        oTempFaturaNF3EB.COMPLEMENT = IIf(String.IsNullOrEmpty(complement), " ", complement)
                        oTempFaturaNF3EB.CEP = IIf(String.IsNullOrEmpty(cep), " ", cep)
                        oTempFaturaNF3EB.UF = IIf(String.IsNullOrEmpty(uf), " ", uf)
                        oTempFaturaNF3EB.QUADRA = IIf(String.IsNullOrEmpty(quadra), " ", quadra)
                        oTempFaturaNF3EB.LOTE = IIf(String.IsNullOrEmpty(lote), " ", lote)

                        oTempFaturaNF3EB.ENTREGA = entrega
                        oTempFaturaNF3EB.CID_ENTREGA = IIf(String.IsNullOrEmpty(cid_ent), " ", cid_ent)
                        oTempFaturaNF3EB.DIS_ENTREGA = IIf(String.IsNullOrEmpty(dis_ent), " ", dis_ent)
                        oTempFaturaNF3EB.BAI_ENTREGA = IIf(String.IsNullOrEmpty(bai_ent), " ", bai_ent)
                        oTempFaturaNF3EB.END_ENTREGA = IIf(String.IsNullOrEmpty(rua_ent), " ", rua_ent)
                        oTempFaturaNF3EB.NUM_ENTREGA = IIf(String.IsNullOrEmpty(num_ent), " ", num_ent)
                        oTempFaturaNF3EB.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(comp_ent), " ", comp_ent)
                        oTempFaturaNF3EB.CEP_ENTREGA = IIf(String.IsNullOrEmpty(cep_ent), " ", cep_ent)
                        oTempFaturaNF3EB.UF_ENTREGA = IIf(String.IsNullOrEmpty(uf_ent), " ", uf_ent)
                        oTempFaturaNF3EB.QUA_ENTREGA = IIf(String.IsNullOrEmpty(qua_ent), " ", qua_ent)
                        oTempFaturaNF3EB.LOT_ENTREGA = IIf(String.IsNullOrEmpty(lot_ent), " ", lot_ent)

                        oTempFaturaNF3EB.GRUPO = IIf(String.IsNullOrEmpty(grupo), " ", grupo)
                        ' Readings, consumption totals and the derived daily figures are stored
                        ' exactly as computed above.
                        oTempFaturaNF3EB.LEIT = leit
                        oTempFaturaNF3EB.LEITURAANT = leitant
                        oTempFaturaNF3EB.CONSFATURADO = cons_Faturado
                        oTempFaturaNF3EB.CONSLIDO = cons_Lido
                        oTempFaturaNF3EB.CONSRESIDUO = consResiduo
                        oTempFaturaNF3EB.VALORCONSUMO = valorConsumo
                        ' DIASCONSUMO keeps the raw difference, which is negative when the
                        ' previous reading date falls after the current one.
                        oTempFaturaNF3EB.DIASCONSUMO = diasConsumo
                        oTempFaturaNF3EB.VLRDIARIO = vlrDiario
                        oTempFaturaNF3EB.MEDIACONSUMODIARIO = MediaConsumoDiario
                        ' These five come from MaiorMenorMediaConsumos; the month texts get the
                        ' single-space guard and the numbers do not.
                        oTempFaturaNF3EB.MAIORCONSUMO = MaiorConsumo
                        oTempFaturaNF3EB.MESMAIORCONSUMO = IIf(String.IsNullOrEmpty(MesMaiorConsumo), " ", MesMaiorConsumo)
                        oTempFaturaNF3EB.MENORCONSUMO = MenorConsumo
                        oTempFaturaNF3EB.MESMENORCONSUMO = IIf(String.IsNullOrEmpty(MesMenorConsumo), " ", MesMenorConsumo)
                        oTempFaturaNF3EB.MEDIACONSUMO3MESES = MediaConsumo3

                        oTempFaturaNF3EB.LEIT_REVERSO_ATUAL = leitura_reverso_atual
                        oTempFaturaNF3EB.LEIT_REVERSO_ANTER = leitura_reverso_anter
                        oTempFaturaNF3EB.KWH_REVERSO_FAT = kwh_reverso_fat
                        oTempFaturaNF3EB.KWH_REVERSO_RES = kwh_reverso_res
                        oTempFaturaNF3EB.KWH_REVERSO_LID = kwh_reverso_lid

                        oTempFaturaNF3EB.MICRO_GERACAO = micro_geracao

                        oTempFaturaNF3EB.LEIT_IRRIGANTE_ATUAL = leit_irrigante_atual
                        oTempFaturaNF3EB.LEIT_IRRIGANTE_ANTERIOR = leit_irrigante_anter
                        oTempFaturaNF3EB.KWH_IRRIGANTE_FATURADO = kwh_irrigante_fat
                        oTempFaturaNF3EB.KWH_IRRIGANTE_LIDO = kwh_irrigante_lid

                        oTempFaturaNF3EB.IRRIGACAO_AQUICULTURA = irrigacao_aquicultura

                        oTempFaturaNF3EB.TARIFA_BRANCA = tarifa_branca

                        ' The time-of-use readings, residues and amounts are stored separately,
                        ' even when they were also added into the totals.
                        oTempFaturaNF3EB.LEITURA_ANTER_PONTA = leitura_ponta_anter
                        oTempFaturaNF3EB.LEITURA_ATUAL_PONTA = leitura_ponta_atual
                        oTempFaturaNF3EB.LEITURA_ANTER_INTER = leitura_inter_anter
                        oTempFaturaNF3EB.LEITURA_ATUAL_INTER = leitura_inter_atual
                        oTempFaturaNF3EB.LEITURA_ANTER_FORAP = leitura_forap_anter
                        oTempFaturaNF3EB.LEITURA_ATUAL_FORAP = leitura_forap_atual

                        oTempFaturaNF3EB.RESIDUO_PONTA = residuo_ponta
                        oTempFaturaNF3EB.RESIDUO_INTER = residuo_inter
                        oTempFaturaNF3EB.RESIDUO_FORAP = residuo_forap

                        oTempFaturaNF3EB.CONSUMO_PONTA = consumo_ponta
                        oTempFaturaNF3EB.CONSUMO_INTER = consumo_inter
                        oTempFaturaNF3EB.CONSUMO_FORAP = consumo_forap

                        oTempFaturaNF3EB.BASEICMS = baseicms
                        oTempFaturaNF3EB.ALIQICMS = aliqicms
                        oTempFaturaNF3EB.VLRICMS = vlricms
                        oTempFaturaNF3EB.BASEICMS1 = baseicms1
                        oTempFaturaNF3EB.ALIQICMS1 = aliqicms1
                        oTempFaturaNF3EB.VLRICMS1 = vlricms1
                        oTempFaturaNF3EB.BASEPIS = basepis
                        oTempFaturaNF3EB.ALIQPIS = aliqpis
                        oTempFaturaNF3EB.VLRPIS = vlrpis
                        oTempFaturaNF3EB.BASECOFINS = basecofins
                        oTempFaturaNF3EB.ALIQCOFINS = aliqcofins
                        oTempFaturaNF3EB.VLRCOFINS = vlrcofins
                        ' VLRCONSUTRIB is the four-item sum computed above and is independent of
                        ' BASEICMS and the other stored tax fields.
                        oTempFaturaNF3EB.VLRCONSUTRIB = vlrconsutrib

                        oTempFaturaNF3EB.BASEICMSTOTAL = baseicmstotal
                        oTempFaturaNF3EB.VLRICMSTOTAL = vlricmstotal

                        oTempFaturaNF3EB.DEC_META = dec_meta
                        oTempFaturaNF3EB.FEC_META = fec_meta
                        oTempFaturaNF3EB.DIC_META = dic_meta
                        oTempFaturaNF3EB.FIC_META = fic_meta
                        oTempFaturaNF3EB.DMIC = dmic

                        oTempFaturaNF3EB.DEC_REA = dec_rea
                        oTempFaturaNF3EB.FEC_REA = fec_rea
                        oTempFaturaNF3EB.DIC_REA = dic_rea
                        oTempFaturaNF3EB.FIC_REA = fic_rea
                        oTempFaturaNF3EB.DMIC_REA = dmic_rea

                        oTempFaturaNF3EB.REFINDICADOR = IIf(String.IsNullOrEmpty(refindicador), " ", refindicador)

                        oTempFaturaNF3EB.RET_IRPJ = ret_irpj
                        oTempFaturaNF3EB.RET_PIS = ret_pis
                        oTempFaturaNF3EB.RET_CSLL = ret_csll
                        oTempFaturaNF3EB.RET_COFINS = ret_cofins

                        oTempFaturaNF3EB.COMP_ENERGIA = comp_energia
                        oTempFaturaNF3EB.COMP_TRANSMISSAO = comp_transmissao
                        oTempFaturaNF3EB.COMP_DISTRIBUICAO = comp_distribuicao
                        oTempFaturaNF3EB.COMP_ENCARGOS_SETORIAIS = comp_encargos_setoriais

                        ' The final text is stored as built, keeping the line breaks from the
                        ' header, NSU and social-tariff lines.
                        oTempFaturaNF3EB.MENSAGEM = IIf(String.IsNullOrEmpty(msgFatura), " ", msgFatura)
                        oTempFaturaNF3EB.ITENSIMP = IIf(String.IsNullOrEmpty(itensimp), " ", itensimp)
                        oTempFaturaNF3EB.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(mensagemBandeira), " ", mensagemBandeira)
                        oTempFaturaNF3EB.BANDEIRA = auxbandeira
                        ' FRENTEVERSO is always 0 for these rows.
                        oTempFaturaNF3EB.FRENTEVERSO = 0
                        oTempFaturaNF3EB.OCORRENCIA = IIf(String.IsNullOrEmpty(ocorrencia), " ", ocorrencia)

                        ' SALDOACUMULADO is 0 for any unit whose micro_geracao is not 1.
                        oTempFaturaNF3EB.SALDOACUMULADO = SalAcum

                        ' An exception from here to the end of the loop jumps to the Catch. Rows
                        ' already inserted stay in the table, and the marking updates after the
                        ' loop do not run.
                        lInsert(oTempFaturaNF3EB)

                        ' The bar advances by one step only after lInsert has returned.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        ' After each bill, astrMesAno becomes "01/yyyy" of the billing year and
                        ' registro becomes the yyyyMM number. Both are inputs for the next bill,
                        ' and for VerificaCriaTempItemFatura_NF3e in the transition branch.
                        astrMesAno = "01/" + Mid(strAnoMes, 1, 4)
                        registro = CInt(strAnoMes)

                        CountProx += 1
                    Next

                    ' Refresh repaints the label without processing queued input, unlike the
                    ' DoEvents calls earlier.
                    lblInfo.Text = "Processando faturas pendentes..."
                    lblInfo.Refresh()


                    ' lUpdate runs once for each AUXIMP from 0 to 11, each time with the same sent
                    ' list. The shared object still holds the last bill's fields when these calls
                    ' run.
                    For i = 0 To 11
                        ' AUXIMP is the only field that changes across the twelve calls;
                        ' LISTENVIADONF3E is set again each time to the same text.
                        oTempFaturaNF3EB.AUXIMP = i
                        oTempFaturaNF3EB.LISTENVIADONF3E = strListNF3e
                        lUpdate(oTempFaturaNF3EB)
                    Next i

                    ' Transition mode also runs lUpdate_1, with the user login and the sent list
                    ' set on the object.
                    If chkNfTrans.CheckState = CheckState.Checked Then
                        oTempFaturaNF3EB.NOMEMAQUINA = vUsuario.LOGIN
                        oTempFaturaNF3EB.LISTENVIADONF3E = strListNF3e
                        lUpdate_1(oTempFaturaNF3EB)
                    End If


                    ' The cursor and label reset run only when bills were found; the empty path
                    ' leaves them as they were.
                    Me.Cursor = Cursors.Arrow
                    lblInfo.Text = " "
                    lblInfo.Refresh()


                Else
                    ' Shown when the query returns no bills. No deletion has run at this point, so
                    ' the temporary table is unchanged.
                    MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            ElseIf istrTabela.ToUpper = "NFTRANSICAO" Then
                ' The same filter fragment goes to the transition repository's
                ' SelectOthersTables_3, which returns entidadeNfTransicao items with the same
                ' sub-objects.
                oNfTransicao.TA = strSQL
                pNfTransicao = rNfTransicao.SelectOthersTables_3(oNfTransicao)
                ' With no rows, the Else below shows the message and nothing is deleted.
                If pNfTransicao.Count <> 0 Then

                    lblInfo.Text = "Aguarde, limpando dados temporários..."
                    Application.DoEvents()


                    oTempFaturaNF3EB.ENVIADONF3E = False
                    oTempFaturaNF3EB.MESANOREF = Format(dtpMesAno.Value, "yyyyMM")
                    ' The delete key is built exactly as in the nf branch, so either source table
                    ' clears the same month's unsent rows.
                    lDelete(oTempFaturaNF3EB)

                    lblInfo.Text = "Aguarde, gerando as faturas..."
                    Application.DoEvents()

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, pNfTransicao.Count, "")
                    ' Each pass mirrors the nf loop, adds the REAVISO fields, and ends with
                    ' VerificaCriaTempItemFatura_NF3e.
                    For Each p As dalmera.ENTIDADE.entidadeNfTransicao In pNfTransicao

                        num = IIf(IsDBNull(p.NUMNF), 0, p.NUMNF)
                        cfop = IIf(IsDBNull(p.CFOP), 0, p.CFOP)
                        zona = Format(IIf(IsDBNull(p.ZONA), "0", p.ZONA), "000")
                        livro = Format(IIf(IsDBNull(p.LIVRO), "0", p.LIVRO), "00")
                        conta = Format(IIf(IsDBNull(p.CONTA), "0", p.CONTA), "000000")
                        rota = Format(IIf(IsDBNull(p.ROTA), "0", p.ROTA), "000000000")
                        unid = IIf(IsDBNull(p.UNID_ID), "0", p.UNID_ID)
                        cons = IIf(IsDBNull(p.CONS_ID), "0", p.CONS_ID)
                        valortot = IIf(IsDBNull(p.VALORTOT), 0, p.VALORTOT)
                        valorliq = IIf(IsDBNull(p.VALORLIQ), 0, p.VALORLIQ)

                        codclas = Format(IIf(IsDBNull(p.CODCLAS), "0", p.CODCLAS), "0000")
                        auxbandeira = BuscaBandeira(CDate("01/" & Mid(strAnoMes, 5, 2) & "/" & Mid(strAnoMes, 1, 4)), aux, codclas)

                        datavenc = IIf(IsDBNull(p.DATAVENC), "1900-01-01", p.DATAVENC)
                        banIdent = IIf(IsDBNull(p.BANIDENT), "", p.BANIDENT)

                        banco = IIf(IsDBNull(p.BANCO_FATUR), "", p.BANCO_FATUR)
                        mesano = IIf(IsDBNull(p.MESANO), "", p.MESANO)

                        ' Here both the null test and the value use ANOMES_FAT.
                        anomes = IIf(IsDBNull(p.ANOMES_FAT), "", p.ANOMES_FAT)
                        MesanoRef = IIf(IsDBNull(p.MESANO_REF), 0, p.MESANO_REF)
                        dataapr = IIf(IsDBNull(p.DATAAPR), "1900-01-01", p.DATAAPR)
                        dataem = IIf(IsDBNull(p.DATAEM), "1900-01-01", p.DATAEM)

                        dataproxleit = IIf(IsDBNull(p.DATAPROXLEIT), "1900-01-01", p.DATAPROXLEIT)

                        dataleit = IIf(IsDBNull(p.DATALEIT), "1900-01-01", p.DATALEIT)
                        dataleitant = IIf(IsDBNull(p.DATALEITANT), "1900-01-01", p.DATALEITANT)

                        fase = Trim(IIf(IsDBNull(p.FASE), "M", p.FASE))
                        ta = Trim(IIf(IsDBNull(p.TA), "01B100", p.TA))
                        tensao1 = Trim(IIf(IsDBNull(p.TENSAO), "220", p.TENSAO))
                        codhash = Trim(IIf(IsDBNull(p.CODHASH), "", p.CODHASH))
                        itensserv = Trim(IIf(IsDBNull(p.ITENSSERV), "", p.ITENSSERV))
                        itensimp = Trim(IIf(IsDBNull(p.ITENSIMP), "", p.ITENSIMP))
                        NSU = IIf(IsDBNull(p.NSU), "0", p.NSU)
                        mensagemBandeira = Trim(IIf(IsDBNull(p.MENSAGEM_BANDEIRA), "", p.MENSAGEM_BANDEIRA))

                        irrigacao_aquicultura = IIf(IsDBNull(p.IRRIGACAO_AQUICULTURA), "0", p.IRRIGACAO_AQUICULTURA)
                        micro_geracao = IIf(IsDBNull(p.MICRO_GERACAO), "0", p.MICRO_GERACAO)

                        Mensagem = ""
                        If Microsoft.VisualBasic.Strings.Left(codclas, 1) = "9" Then
                            If Len(Trim(astrMesAno)) = 0 Then
                                astrMesAno = Format(strAnoMes, "MM/yyyy")
                            End If

                            If astrMesAno = "09/2010" Or _
                               astrMesAno = "10/2010" Or _
                               astrMesAno = "11/2010" Or _
                               astrMesAno = "12/2010" Or _
                               astrMesAno = "01/2011" Or _
                               astrMesAno = "02/2011" Then
                                Mensagem += "TARIFA SOCIAL DE ENERGIA ELETRICA PARA TODAS AS" & vbNewLine
                                Mensagem += "FAMILIAS QUE ESTEJAM INSCRITAS NO CADASTRO UNICO" & vbNewLine
                                Mensagem += "DE PROGRAMAS SOCIAIS, E SEUS MORADORES QUE" & vbNewLine
                                Mensagem += "RECEBAM BENEFICIOS DE PRESTACAO DA ASSISTENCIA" & vbNewLine
                                Mensagem += "SOCIAL CONFORME LEI Nº 12.212 DE 2010." & vbNewLine
                                Mensagem += "QUALQUER DUVIDA, FAVOR DIRIGIR-SE A " & gstrEmpresa_Sigla & "."
                            End If
                        End If

                        arsMsg = Trim(moduleGlobal.GetMsgBaixaRenda(Format(dtpMesAno.Value, "yyyyMM"), zona, livro, conta, datavencAUX))

                        If CDbl(Microsoft.VisualBasic.Strings.Left(codclas, 2)) >= 51 And CDbl(Microsoft.VisualBasic.Strings.Left(codclas, 2)) <= 57 Or CDbl(Microsoft.VisualBasic.Strings.Left(codclas, 2)) = 72 Then
                            arsMsg = Trim(GetMsgRevCadastral(Format(dtpMesAno.Value, "yyyyMM"), zona, livro, conta, datavencAUX))
                        End If

                        If arsMsg <> "" Then
                            Mensagem = ""
                            Mensagem = Mensagem & Mid(arsMsg, 1, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 91, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 181, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 271, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 361, 90)
                            Mensagem = Mensagem & Mid(arsMsg, 451, 90)
                        End If


                        If aintSegVia = 1 Then
                            msgFatura = "SEGUNDA VIA" & vbNewLine & _
                                        IIf(NSU > 0, "NSU: " & Format(NSU, "0000000000") & vbNewLine, "") & _
                                        IIf(Trim(Mensagem) <> "", Mensagem, aMsg)
                        ElseIf aintSegVia = 2 Then
                            msgFatura = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & vbNewLine & _
                                        IIf(NSU > 0, "NSU: " & Format(NSU, "0000000000") & vbNewLine, "") & _
                                        IIf(Trim(Mensagem) <> "", Mensagem, aMsg)
                        Else
                            msgFatura = IIf(NSU > 0, "NSU: " & Format(NSU, "0000000000") & vbNewLine, "") & _
                                        IIf(Trim(Mensagem) <> "", Mensagem, aMsg)
                        End If

                        codbarra = Trim(IIf(IsDBNull(p.CODBARRA), "", p.CODBARRA))
                        dvcodbarra = Trim(IIf(IsDBNull(p.DVCODBARRA), "", p.DVCODBARRA))
                        ' This branch can run with the checkbox unchecked when astrTabela forces
                        ' "nftransicao"; only in that case can a missing barcode be built here.
                        If Len(codbarra) = 0 And chkNfTrans.CheckState = CheckState.Unchecked Then
                            ModuloGlobal.MontaCodBarras(num, mesano, valorliq, zona, livro, conta, codbarra, dvcodbarra, datavenc, linhaDigitavel, "")
                        End If

                        regiao = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.REGIAO), "U", p.entidadeUCFATURAMENTO.REGIAO))

                        classe = Trim(IIf(IsDBNull(p.entidadeCLASSE.DESCRICAO), "", p.entidadeCLASSE.DESCRICAO)) & _
                                 IIf(Microsoft.VisualBasic.Strings.Left(codclas, 1) = "9", IIf(regiao = "R", " (RURAL)", ""), "")

                        num_med = Trim(IIf(IsDBNull(p.NUM_MED), "", p.NUM_MED))
                        const_med = IIf(IsDBNull(p.CONST_MED), "0", p.CONST_MED)

                        cpf_cgc = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CPF_CNPJ), "", p.entidadeUCFATURAMENTO.CPF_CNPJ))
                        insc = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.INSC), "", p.entidadeUCFATURAMENTO.INSC))
                        rg = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.RG), "", p.entidadeUCFATURAMENTO.RG))
                        banco_des = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.AGENC), "", p.entidadeUCFATURAMENTO.AGENC))
                        agenc = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CC), "", p.entidadeUCFATURAMENTO.CC))
                        nome = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.NOME), "", p.entidadeUCFATURAMENTO.NOME))

                        cidade = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CIDADE), "", p.entidadeUCFATURAMENTO.CIDADE))
                        distrito = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.DISTRITO), "", p.entidadeUCFATURAMENTO.DISTRITO))
                        bairro = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.BAIRRO), "", p.entidadeUCFATURAMENTO.BAIRRO))
                        end_rua = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.END), "", p.entidadeUCFATURAMENTO.END))
                        numero = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.NUMERO), "", p.entidadeUCFATURAMENTO.NUMERO))
                        complement = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.COMPLEMENT), "", p.entidadeUCFATURAMENTO.COMPLEMENT))
                        cep = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CEP), "", p.entidadeUCFATURAMENTO.CEP))
                        uf = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.UF), "", p.entidadeUCFATURAMENTO.UF))
                        lote = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.LOTE), "", p.entidadeUCFATURAMENTO.LOTE))
                        quadra = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.QUADRA), "", p.entidadeUCFATURAMENTO.QUADRA))

                        entrega = IIf(IsDBNull(p.entidadeUCFATURAMENTO.ENTREGA), "0", p.entidadeUCFATURAMENTO.ENTREGA)
                        cid_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CID_ENTREGA), "", p.entidadeUCFATURAMENTO.CID_ENTREGA))
                        dis_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.DIS_ENTREGA), "", p.entidadeUCFATURAMENTO.DIS_ENTREGA))
                        bai_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.BAI_ENTREGA), "", p.entidadeUCFATURAMENTO.BAI_ENTREGA))
                        rua_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.END_ENTREGA), "", p.entidadeUCFATURAMENTO.END_ENTREGA))
                        num_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.NUM_ENTREGA), "", p.entidadeUCFATURAMENTO.NUM_ENTREGA))
                        comp_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", p.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                        cep_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.CEP_ENTREGA), "", p.entidadeUCFATURAMENTO.CEP_ENTREGA))
                        uf_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.UF_ENTREGA), "", p.entidadeUCFATURAMENTO.UF_ENTREGA))
                        lot_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.LOT_ENTREGA), "", p.entidadeUCFATURAMENTO.LOT_ENTREGA))
                        qua_ent = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.QUA_ENTREGA), "", p.entidadeUCFATURAMENTO.QUA_ENTREGA))

                        grupo = Trim(IIf(IsDBNull(p.entidadeUCFATURAMENTO.GRUPO), "", p.entidadeUCFATURAMENTO.GRUPO))
                        unid_id = IIf(IsDBNull(p.entidadeUCFATURAMENTO.UNID_ID), "0", p.entidadeUCFATURAMENTO.UNID_ID)
                        cons_id = IIf(IsDBNull(p.entidadeUCFATURAMENTO.CONS_ID), "0", p.entidadeUCFATURAMENTO.CONS_ID)

                        nome_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.NOME), "", p.entidadeCONSUM.NOME))
                        nome_cons_conjuge = Trim(IIf(IsDBNull(p.entidadeCONSUM.NOME_CONJUGE), "", p.entidadeCONSUM.NOME_CONJUGE))
                        Dim CONJUGE_FATURA As Int16 = p.entidadeUCFATURAMENTO.CONJUGE_FATURA
                        If CONJUGE_FATURA = 0 Then
                            nome_cons_conjuge = ""
                        End If

                        If micro_geracao = 1 Then
                            oGDCompensacao.ZONA = zona
                            oGDCompensacao.LIVRO = livro
                            oGDCompensacao.CONTA = conta
                            oGDCompensacao.CONS_ID = cons
                            oGDCompensacao.UNID_ID = unid
                            pGDCompensacao = rGDCompensacao.Select(oGDCompensacao)
                            If pGDCompensacao.Count <> 0 Then
                                SalAcum = 0
                                For Each p2 As dalmera.ENTIDADE.entidadeGDCompensacao In pGDCompensacao
                                    SalAcum += IIf(IsDBNull(p2.SALDO_ATUAL), 0, p2.SALDO_ATUAL)
                                Next
                            Else
                                SalAcum = Convert.ToDouble("0")
                            End If
                        Else
                            SalAcum = Convert.ToDouble("0")
                        End If

                        ' Unlike in the nf branch, null consumer fields default to empty text
                        ' here, so a null INSC lets rg_cons be chosen, and when both are null
                        ' RG_IE and INSC end up empty.
                        cep_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.CEP), "", p.entidadeCONSUM.CEP))
                        UF_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.UF), "", p.entidadeCONSUM.UF))
                        cnpj_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.CGC), "", p.entidadeCONSUM.CGC))
                        insc_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.INSC), "", p.entidadeCONSUM.INSC))
                        rg_cons = Trim(IIf(IsDBNull(p.entidadeCONSUM.RG), "", p.entidadeCONSUM.RG))

                        tarifa_branca = IIf(IsDBNull(p.TARIFA_BRANCA), 0, p.TARIFA_BRANCA)

                        leitura_ponta_anter = BuscaValorItem(itensserv, "0302990061", "")
                        leitura_ponta_atual = BuscaValorItem(itensserv, "0302990062", "")
                        leitura_inter_anter = BuscaValorItem(itensserv, "0302990063", "")
                        leitura_inter_atual = BuscaValorItem(itensserv, "0302990064", "")
                        leitura_forap_anter = BuscaValorItem(itensserv, "0302990065", "")
                        leitura_forap_atual = BuscaValorItem(itensserv, "0302990066", "")

                        residuo_ponta = BuscaValorItem(itensserv, "0302990067", "")
                        residuo_inter = BuscaValorItem(itensserv, "0302990068", "")
                        residuo_forap = BuscaValorItem(itensserv, "0302990069", "")
                        consumo_ponta = BuscaValorItem(itensserv, "0302010190", "")
                        consumo_inter = BuscaValorItem(itensserv, "0302010290", "")
                        consumo_forap = BuscaValorItem(itensserv, "0302010390", "")

                        leit = BuscaVlrItem(itensserv, "0302990039")
                        leitant = BuscaVlrItem(itensserv, "0302990040")
                        cons_Faturado = BuscaVlrItem(itensserv, "030201009")
                        cons_Lido = BuscaVlrItem(itensserv, "030201008")
                        consResiduo = BuscaVlrItem(itensserv, "0302020998")
                        valorConsumo = BuscaVlrItem(itensserv, "030202009")

                        If tarifa_branca = 1 Then
                            valorConsumo = valorConsumo + consumo_ponta + consumo_inter + consumo_forap
                            cons_Faturado = cons_Faturado + consumo_ponta + consumo_inter + consumo_forap
                        End If

                        ' A row whose two reading dates are both null gets the "1900-01-01"
                        ' fallback twice, so diasConsumo is 0.
                        diasConsumo = DateDiff(DateInterval.Day, dataleitant, dataleit)
                        vlrDiario = Arredondar(valorConsumo / diasConsumo, 2)
                        MediaConsumoDiario = Arredondar(cons_Faturado / diasConsumo, 0)
                        MaiorMenorMediaConsumos(unid, cons, cons_Lido, MaiorConsumo, MenorConsumo, MediaConsumo3, MesMaiorConsumo, MesMenorConsumo)

                        leitura_reverso_atual = BuscaVlrItem(itensserv, "0302990049")
                        leitura_reverso_anter = BuscaVlrItem(itensserv, "0302990050")

                        kwh_reverso_fat = BuscaVlrItem(itensserv, "0302020995")
                        kwh_reverso_res = BuscaVlrItem(itensserv, "0302020997")
                        kwh_reverso_lid = BuscaVlrItem(itensserv, "0302020996")

                        leit_irrigante_atual = BuscaVlrItem(itensserv, "0302990051")
                        leit_irrigante_anter = BuscaVlrItem(itensserv, "0302990052")

                        kwh_irrigante_lid = BuscaVlrItem(itensserv, "0302990053")
                        kwh_irrigante_fat = BuscaVlrItem(itensserv, "0302990054")

                        baseicms = BuscaVlrItem(itensserv, "0302030001")
                        aliqicms = BuscaVlrItem(itensserv, "0302030002")
                        vlricms = BuscaVlrItem(itensserv, "0302030009")
                        baseicms1 = BuscaVlrItem(itensserv, "0302030003")
                        aliqicms1 = BuscaVlrItem(itensserv, "0302030013")
                        vlricms1 = BuscaVlrItem(itensserv, "0302030010")

                        basepis = BuscaVlrItem(itensserv, "0302020033")
                        aliqpis = BuscaVlrItem(itensserv, "0302990303")
                        vlrpis = BuscaVlrItem(itensserv, "0302020029")
                        basecofins = BuscaVlrItem(itensserv, "0302020034")
                        aliqcofins = BuscaVlrItem(itensserv, "0302990304")
                        vlrcofins = BuscaVlrItem(itensserv, "0302020030")

                        Dim vlrconsutrib As Double
                        vlrconsutrib = BuscaVlrItem(itensserv, "030202009") + BuscaVlrItem(itensserv, "0302030009") + BuscaVlrItem(itensserv, "0302020029") + BuscaVlrItem(itensserv, "0302020030")

                        baseicmstotal = BuscaVlrItem(itensserv, "0302030015")
                        vlricmstotal = BuscaVlrItem(itensserv, "0302030014")

                        dec_meta = BuscaVlrItem(itensserv, "0302080101")
                        dec_rea = BuscaVlrItem(itensserv, "0302080001")
                        fec_meta = BuscaVlrItem(itensserv, "0302080102")
                        fec_rea = BuscaVlrItem(itensserv, "0302080002")
                        dic_meta = BuscaVlrItem(itensserv, "0302080103")
                        dic_rea = BuscaVlrItem(itensserv, "0302080003")
                        fic_meta = BuscaVlrItem(itensserv, "0302080104")
                        fic_rea = BuscaVlrItem(itensserv, "0302080004")
                        dmic = BuscaVlrItem(itensserv, "0302080105")
                        dmic_rea = BuscaVlrItem(itensserv, "0302080005")
                        refindicador = BuscaRefItem(itensserv, "0302080099")


                        ret_irpj = BuscaVlrItem(itensserv, "9090000004")
                        ret_pis = BuscaVlrItem(itensserv, "9090000001")
                        ret_csll = BuscaVlrItem(itensserv, "9090000003")
                        ret_cofins = BuscaVlrItem(itensserv, "9090000002")

                        comp_energia = 0
                        comp_transmissao = 0
                        comp_distribuicao = 0
                        comp_encargos_setoriais = 0
                        Dim ocorrencia As String = BuscaRefItem(itensserv, "90410000")

                        ' SEGVIA 3 needs the checkbox; a run that reaches this branch through
                        ' astrTabela with the box unchecked stores aintSegVia instead.
                        oTempFaturaNF3EB.SEGVIA = IIf(chkNfTrans.CheckState = CheckState.Checked, 3, aintSegVia)
                        oTempFaturaNF3EB.NOMEMAQUINA = vUsuario.LOGIN
                        oTempFaturaNF3EB.NUMNF = num
                        oTempFaturaNF3EB.CFOP = cfop
                        oTempFaturaNF3EB.ZONA = IIf(String.IsNullOrEmpty(zona), " ", zona)
                        oTempFaturaNF3EB.LIVRO = IIf(String.IsNullOrEmpty(livro), " ", livro)
                        oTempFaturaNF3EB.CONTA = IIf(String.IsNullOrEmpty(conta), " ", conta)
                        oTempFaturaNF3EB.CONS_ID = cons
                        oTempFaturaNF3EB.UNID_ID = unid
                        oTempFaturaNF3EB.ROTA = IIf(String.IsNullOrEmpty(rota), " ", rota)
                        oTempFaturaNF3EB.VALORTOT = valortot
                        oTempFaturaNF3EB.VALORLIQ = valorliq
                        oTempFaturaNF3EB.CODCLAS = IIf(String.IsNullOrEmpty(codclas), " ", codclas)
                        oTempFaturaNF3EB.DATAVENC = Format(datavenc, "yyyy-MM-dd")
                        oTempFaturaNF3EB.BANIDENT = IIf(String.IsNullOrEmpty(banIdent), " ", banIdent)
                        oTempFaturaNF3EB.BANCO_FATUR = IIf(String.IsNullOrEmpty(banco), " ", banco)
                        oTempFaturaNF3EB.MESANO = IIf(String.IsNullOrEmpty(mesano), " ", mesano)
                        oTempFaturaNF3EB.ANOMES_FAT = IIf(String.IsNullOrEmpty(anomes), " ", anomes)
                        oTempFaturaNF3EB.MESANOREF = MesanoRef
                        oTempFaturaNF3EB.DATAAPR = Format(dataapr, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATAEMISSAO = Format(dataem, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATAPROXLEIT = Format(dataproxleit, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATALEIT = Format(dataleit, "yyyy-MM-dd")
                        oTempFaturaNF3EB.DATALEITANT = Format(dataleitant, "yyyy-MM-dd")
                        oTempFaturaNF3EB.FASE = IIf(String.IsNullOrEmpty(fase), " ", fase)
                        oTempFaturaNF3EB.TA = IIf(String.IsNullOrEmpty(ta), " ", ta)
                        oTempFaturaNF3EB.TENSAO = IIf(String.IsNullOrEmpty(tensao1), " ", tensao1)
                        oTempFaturaNF3EB.CODHASH = IIf(String.IsNullOrEmpty(codhash), " ", codhash)
                        oTempFaturaNF3EB.CODBARRA = IIf(String.IsNullOrEmpty(codBarra), " ", codBarra)
                        oTempFaturaNF3EB.DVCODBARRA = IIf(String.IsNullOrEmpty(dvcodBarra), " ", dvcodBarra)
                        oTempFaturaNF3EB.DESCCLASSE = IIf(String.IsNullOrEmpty(classe), " ", classe)
                        oTempFaturaNF3EB.NUM_MED = IIf(String.IsNullOrEmpty(num_med), " ", num_med)
                        oTempFaturaNF3EB.CONST_MED = const_med

                        ' With this branch's empty defaults, a consumer without a CGC yields an
                        ' empty CPF_CNPJ rather than "0".
                        oTempFaturaNF3EB.CPF_CNPJ = IIf(cons_id <> cons, cnpj_cons, cpf_cgc)
                        oTempFaturaNF3EB.RG_IE = IIf(cons_id <> cons, IIf(Len(insc_cons) > 0, insc_cons, rg_cons), IIf(Len(insc) > 0, insc, rg))
                        oTempFaturaNF3EB.CGC = IIf(String.IsNullOrEmpty(cnpj_cons), " ", cnpj_cons)
                        ' INSC has no single-space guard, so in this branch it can be stored as an
                        ' empty string.
                        oTempFaturaNF3EB.INSC = IIf(Len(insc_cons) > 0, insc_cons, rg_cons)
                        oTempFaturaNF3EB.AGENC = IIf(String.IsNullOrEmpty(banco_des), " ", banco_des)
                        oTempFaturaNF3EB.CC = IIf(String.IsNullOrEmpty(agenc), " ", agenc)
                        oTempFaturaNF3EB.NOMECONS = IIf(String.IsNullOrEmpty(nome), " ", nome)
                        oTempFaturaNF3EB.REFCONS = IIf(cons_id <> cons, nome_cons, nome)
                        oTempFaturaNF3EB.NOME_CONJUGE = IIf(String.IsNullOrEmpty(nome_cons_conjuge), " ", nome_cons_conjuge)


                        oTempFaturaNF3EB.CIDADE = IIf(String.IsNullOrEmpty(cidade), " ", cidade)
                        oTempFaturaNF3EB.DISTRITO = IIf(String.IsNullOrEmpty(distrito), " ", distrito)
                        oTempFaturaNF3EB.BAIRRO = IIf(String.IsNullOrEmpty(bairro), " ", bairro)
                        oTempFaturaNF3EB.RUA = IIf(String.IsNullOrEmpty(end_rua), " ", end_rua)
                        oTempFaturaNF3EB.NUMERO = IIf(String.IsNullOrEmpty(numero), " ", numero)
                        oTempFaturaNF3EB.COMPLEMENT = IIf(String.IsNullOrEmpty(complement), " ", complement)
                        oTempFaturaNF3EB.CEP = IIf(String.IsNullOrEmpty(cep), " ", cep)
                        oTempFaturaNF3EB.UF = IIf(String.IsNullOrEmpty(uf), " ", uf)
                        oTempFaturaNF3EB.QUADRA = IIf(String.IsNullOrEmpty(quadra), " ", quadra)
                        oTempFaturaNF3EB.LOTE = IIf(String.IsNullOrEmpty(lote), " ", lote)

                        oTempFaturaNF3EB.ENTREGA = entrega
                        oTempFaturaNF3EB.CID_ENTREGA = IIf(String.IsNullOrEmpty(cid_ent), " ", cid_ent)
                        oTempFaturaNF3EB.DIS_ENTREGA = IIf(String.IsNullOrEmpty(dis_ent), " ", dis_ent)
                        oTempFaturaNF3EB.BAI_ENTREGA = IIf(String.IsNullOrEmpty(bai_ent), " ", bai_ent)
                        oTempFaturaNF3EB.END_ENTREGA = IIf(String.IsNullOrEmpty(rua_ent), " ", rua_ent)
                        oTempFaturaNF3EB.NUM_ENTREGA = IIf(String.IsNullOrEmpty(num_ent), " ", num_ent)
                        oTempFaturaNF3EB.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(comp_ent), " ", comp_ent)
                        oTempFaturaNF3EB.CEP_ENTREGA = IIf(String.IsNullOrEmpty(cep_ent), " ", cep_ent)
                        oTempFaturaNF3EB.UF_ENTREGA = IIf(String.IsNullOrEmpty(uf_ent), " ", uf_ent)
                        oTempFaturaNF3EB.QUA_ENTREGA = IIf(String.IsNullOrEmpty(qua_ent), " ", qua_ent)
                        oTempFaturaNF3EB.LOT_ENTREGA = IIf(String.IsNullOrEmpty(lot_ent), " ", lot_ent)

                        oTempFaturaNF3EB.GRUPO = IIf(String.IsNullOrEmpty(grupo), " ", grupo)
                        oTempFaturaNF3EB.LEIT = leit
                        oTempFaturaNF3EB.LEITURAANT = leitant
                        oTempFaturaNF3EB.CONSFATURADO = cons_Faturado
                        oTempFaturaNF3EB.CONSLIDO = cons_Lido
                        oTempFaturaNF3EB.CONSRESIDUO = consResiduo
                        oTempFaturaNF3EB.VALORCONSUMO = valorConsumo
                        oTempFaturaNF3EB.DIASCONSUMO = diasConsumo
                        oTempFaturaNF3EB.VLRDIARIO = vlrDiario
                        oTempFaturaNF3EB.MEDIACONSUMODIARIO = MediaConsumoDiario
                        oTempFaturaNF3EB.MAIORCONSUMO = MaiorConsumo
                        oTempFaturaNF3EB.MESMAIORCONSUMO = IIf(String.IsNullOrEmpty(MesMaiorConsumo), " ", MesMaiorConsumo)
                        oTempFaturaNF3EB.MENORCONSUMO = MenorConsumo
                        oTempFaturaNF3EB.MESMENORCONSUMO = IIf(String.IsNullOrEmpty(MesMenorConsumo), " ", MesMenorConsumo)
                        oTempFaturaNF3EB.MEDIACONSUMO3MESES = MediaConsumo3

                        oTempFaturaNF3EB.LEIT_REVERSO_ATUAL = leitura_reverso_atual
                        oTempFaturaNF3EB.LEIT_REVERSO_ANTER = leitura_reverso_anter
                        oTempFaturaNF3EB.KWH_REVERSO_FAT = kwh_reverso_fat
                        oTempFaturaNF3EB.KWH_REVERSO_RES = kwh_reverso_res
                        oTempFaturaNF3EB.KWH_REVERSO_LID = kwh_reverso_lid

                        oTempFaturaNF3EB.MICRO_GERACAO = micro_geracao

                        oTempFaturaNF3EB.LEIT_IRRIGANTE_ATUAL = leit_irrigante_atual
                        oTempFaturaNF3EB.LEIT_IRRIGANTE_ANTERIOR = leit_irrigante_anter
                        oTempFaturaNF3EB.KWH_IRRIGANTE_FATURADO = kwh_irrigante_fat
                        oTempFaturaNF3EB.KWH_IRRIGANTE_LIDO = kwh_irrigante_lid

                        oTempFaturaNF3EB.IRRIGACAO_AQUICULTURA = irrigacao_aquicultura

                        oTempFaturaNF3EB.TARIFA_BRANCA = tarifa_branca

                        oTempFaturaNF3EB.LEITURA_ANTER_PONTA = leitura_ponta_anter
                        oTempFaturaNF3EB.LEITURA_ATUAL_PONTA = leitura_ponta_atual
                        oTempFaturaNF3EB.LEITURA_ANTER_INTER = leitura_inter_anter
                        oTempFaturaNF3EB.LEITURA_ATUAL_INTER = leitura_inter_atual
                        oTempFaturaNF3EB.LEITURA_ANTER_FORAP = leitura_forap_anter
                        oTempFaturaNF3EB.LEITURA_ATUAL_FORAP = leitura_forap_atual

                        oTempFaturaNF3EB.RESIDUO_PONTA = residuo_ponta
                        oTempFaturaNF3EB.RESIDUO_INTER = residuo_inter
                        oTempFaturaNF3EB.RESIDUO_FORAP = residuo_forap

                        oTempFaturaNF3EB.CONSUMO_PONTA = consumo_ponta
                        oTempFaturaNF3EB.CONSUMO_INTER = consumo_inter
                        oTempFaturaNF3EB.CONSUMO_FORAP = consumo_forap

                        oTempFaturaNF3EB.BASEICMS = baseicms
                        oTempFaturaNF3EB.ALIQICMS = aliqicms
                        oTempFaturaNF3EB.VLRICMS = vlricms
                        oTempFaturaNF3EB.BASEICMS1 = baseicms1
                        oTempFaturaNF3EB.ALIQICMS1 = aliqicms1
                        oTempFaturaNF3EB.VLRICMS1 = vlricms1
                        oTempFaturaNF3EB.BASEPIS = basepis
                        oTempFaturaNF3EB.ALIQPIS = aliqpis
                        oTempFaturaNF3EB.VLRPIS = vlrpis
                        oTempFaturaNF3EB.BASECOFINS = basecofins
                        oTempFaturaNF3EB.ALIQCOFINS = aliqcofins
                        oTempFaturaNF3EB.VLRCOFINS = vlrcofins
                        oTempFaturaNF3EB.VLRCONSUTRIB = vlrconsutrib

                        oTempFaturaNF3EB.BASEICMSTOTAL = baseicmstotal
                        oTempFaturaNF3EB.VLRICMSTOTAL = vlricmstotal

                        oTempFaturaNF3EB.DEC_META = dec_meta
                        oTempFaturaNF3EB.FEC_META = fec_meta
                        oTempFaturaNF3EB.DIC_META = dic_meta
                        oTempFaturaNF3EB.FIC_META = fic_meta
                        oTempFaturaNF3EB.DMIC = dmic

                        oTempFaturaNF3EB.DEC_REA = dec_rea
                        oTempFaturaNF3EB.FEC_REA = fec_rea
                        oTempFaturaNF3EB.DIC_REA = dic_rea
                        oTempFaturaNF3EB.FIC_REA = fic_rea
                        oTempFaturaNF3EB.DMIC_REA = dmic_rea

                        oTempFaturaNF3EB.REFINDICADOR = IIf(String.IsNullOrEmpty(refindicador), " ", refindicador)

                        oTempFaturaNF3EB.RET_IRPJ = ret_irpj
                        oTempFaturaNF3EB.RET_PIS = ret_pis
                        oTempFaturaNF3EB.RET_CSLL = ret_csll
                        oTempFaturaNF3EB.RET_COFINS = ret_cofins

                        oTempFaturaNF3EB.COMP_ENERGIA = comp_energia
                        oTempFaturaNF3EB.COMP_TRANSMISSAO = comp_transmissao
                        oTempFaturaNF3EB.COMP_DISTRIBUICAO = comp_distribuicao
                        oTempFaturaNF3EB.COMP_ENCARGOS_SETORIAIS = comp_encargos_setoriais

                        ' Notice fields are filled only when the notice-on-bill setting is "S".
                        ' The reference month passed is "01/" plus astrMesAno, parsed with the
                        ' current culture and rendered as yyyyMM.
                        If gstrReaviso_na_fatura = "S" Then
                            ' For the first bill astrMesAno holds the argument or the value set in
                            ' the class-9 path above. If it is still empty, "01/" cannot be
                            ' converted and the run ends in the Catch after the month's unsent
                            ' rows were already deleted. From the second bill on, the text reads
                            ' "01/01/yyyy".
                            Dim strReaviso As String = MontaReaviso(cons, unid, zona, livro, conta, codclas, dataapr, vlrReaviso, Convert.ToInt32(Convert.ToDateTime("01/" + astrMesAno).ToString("yyyyMM")))
                            ' This is an exact text match for "no notice", trailing space
                            ' included. Any other formatting of that case falls into the parsing
                            ' branch.
                            If strReaviso = "0000-00-00; 0; 0.00; ''; ''; ''; " Then
                                ' Converting this text gives DateTime.MinValue, which stands for
                                ' "no notice" here and in the branch where notices are off.
                                oTempFaturaNF3EB.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                oTempFaturaNF3EB.REAVISO_NUMNF = 0
                                oTempFaturaNF3EB.REAVISO_VALOR = 0
                                oTempFaturaNF3EB.REAVISO_MESANO = String.Empty
                                oTempFaturaNF3EB.REAVISO_IDENTIFICADOR = String.Empty
                                oTempFaturaNF3EB.REAVISO_MENSAGEM = String.Empty
                            Else
                                ' The text is split on ";" and only the first six parts are read:
                                ' due date, bill number, value, month/year, identifier and
                                ' message. Quotes are stripped from each part and it is trimmed. A
                                ' text ending in a separator, like the no-notice pattern above,
                                ' yields an empty seventh part, which is ignored.
                                Dim arrReaviso() As String = strReaviso.Split(";"c)
                                ' Convert.ToDateTime uses the current culture; a date part that
                                ' does not parse ends the run in the Catch.
                                oTempFaturaNF3EB.REAVISO_VECTO = Convert.ToDateTime(arrReaviso(0).Replace("'", "").Trim)
                                ' The bill number is also parsed with the current culture.
                                oTempFaturaNF3EB.REAVISO_NUMNF = Convert.ToDouble(arrReaviso(1).Replace("'", "").Trim)
                                ' The dot is turned into a comma and the text is parsed with the
                                ' current culture, so the value is read correctly only under a
                                ' comma-decimal culture. There "12.34" becomes "12,34" and parses
                                ' as 12.34; under a dot-decimal culture the same text parses as
                                ' 1234.
                                oTempFaturaNF3EB.REAVISO_VALOR = Convert.ToDouble(arrReaviso(2).Replace("'", "").Replace(".", ",").Trim)
                                ' These three text parts are stored trimmed and without quotes; an
                                ' empty part becomes an empty string.
                                oTempFaturaNF3EB.REAVISO_MESANO = arrReaviso(3).Replace("'", "").Trim
                                oTempFaturaNF3EB.REAVISO_IDENTIFICADOR = arrReaviso(4).Replace("'", "").Trim
                                oTempFaturaNF3EB.REAVISO_MENSAGEM = arrReaviso(5).Replace("'", "").Trim
                            End If
                        Else
                            ' The text "01/01/0001" reads the same day-first or month-first, so
                            ' this conversion does not depend on the culture.
                            oTempFaturaNF3EB.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                            oTempFaturaNF3EB.REAVISO_NUMNF = 0
                            oTempFaturaNF3EB.REAVISO_VALOR = 0
                            oTempFaturaNF3EB.REAVISO_MESANO = String.Empty
                            oTempFaturaNF3EB.REAVISO_IDENTIFICADOR = String.Empty
                            oTempFaturaNF3EB.REAVISO_MENSAGEM = String.Empty
                        End If

                        oTempFaturaNF3EB.MENSAGEM = IIf(String.IsNullOrEmpty(msgFatura), " ", msgFatura)
                        oTempFaturaNF3EB.ITENSIMP = IIf(String.IsNullOrEmpty(itensimp), " ", itensimp)
                        oTempFaturaNF3EB.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(mensagemBandeira), " ", mensagemBandeira)
                        oTempFaturaNF3EB.BANDEIRA = auxbandeira
                        oTempFaturaNF3EB.FRENTEVERSO = 0
                        oTempFaturaNF3EB.OCORRENCIA = IIf(String.IsNullOrEmpty(ocorrencia), " ", ocorrencia)

                        oTempFaturaNF3EB.SALDOACUMULADO = SalAcum

                        ' lInsert runs before VerificaCriaTempItemFatura_NF3e for the same bill,
                        ' and astrMesAno and registro are updated in between.
                        lInsert(oTempFaturaNF3EB)

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        astrMesAno = "01/" + Mid(strAnoMes, 1, 4)
                        registro = CInt(strAnoMes)

                        ' Runs after each transition bill's insert, with the bill number,
                        ' "01/yyyy" and the yyyyMM number.
                        VerificaCriaTempItemFatura_NF3e(num, astrMesAno, registro, "B")

                    Next

                    lblInfo.Text = "Processando faturas pendentes..."
                    lblInfo.Refresh()


                    ' The closing updates match the nf branch and see the last transition bill's
                    ' fields, including its REAVISO values.
                    For i = 0 To 11
                        oTempFaturaNF3EB.AUXIMP = i
                        oTempFaturaNF3EB.LISTENVIADONF3E = strListNF3e
                        lUpdate(oTempFaturaNF3EB)
                    Next i

                    ' lUpdate_1 depends on the checkbox, not on istrTabela, so a forced
                    ' "nftransicao" run with the box unchecked skips it.
                    If chkNfTrans.CheckState = CheckState.Checked Then
                        oTempFaturaNF3EB.NOMEMAQUINA = vUsuario.LOGIN
                        oTempFaturaNF3EB.LISTENVIADONF3E = strListNF3e
                        lUpdate_1(oTempFaturaNF3EB)
                    End If


                    Me.Cursor = Cursors.Arrow
                    lblInfo.Text = " "
                    lblInfo.Refresh()


                Else
                    ' Shown when SelectOthersTables_3 returns nothing; as in the nf branch, no
                    ' delete has run.
                    MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If
            End If

        Catch ex As Exception
            ' Any failure ends the whole run here with only a message box. The progress bar, label
            ' and cursor are left as they were.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraFaturaGrupoB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Turns "a,b,c" into numbers written in invariant culture and joined by commas, so only
    ''' numeric text reaches the SQL IN list. For example, " 1001, 1002" becomes "1001,1002". An
    ''' empty or non-numeric entry throws FormatException, which the caller's Catch reports. Values
    ''' with more than 15 significant digits lose precision or print in exponent form.
    ''' </summary>
    Private Function ListaNumerosNF(ByVal astrLista As String) As String
        ' Example: "1001,,1002" splits into three entries, and the empty middle one throws when
        ' parsed.
        Dim partes() As String = astrLista.Split(","c)
        ' Trimming before parsing lets spaces around the commas through.
        For j As Integer = 0 To partes.Length - 1
            ' Parsing and printing both use the invariant culture, so "0012" becomes "12" and
            ' "12.50" becomes "12.5" whatever the machine's culture.
            partes(j) = Convert.ToString(Convert.ToDouble(partes(j).Trim(), System.Globalization.CultureInfo.InvariantCulture), System.Globalization.CultureInfo.InvariantCulture)
        Next
        ' The result has no trailing comma, which matches the IN (...) fragment the caller builds
        ' around it.
        Return String.Join(",", partes)
    End Function
End Class
