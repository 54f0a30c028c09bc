' Fills two temporary tables for a billing report from one month of invoices. MontaTabela copies
' the form's filter choices into a query entity and fetches invoices through the NF or NFTRANSICAO
' repository. For each kept invoice it reads signed amounts from the item text with BuscaVlrItem
' and walks the items one by one with BuscaCodItem. Each kept invoice becomes one value row, and
' selected items become rows of their own. Both kinds of row collect in strings and go to
' Execute_2 in batches, with CriaTabelas called before the loop and after each batch.
' EscapaTextoSql quotes the free-text fields written into those rows.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports dalmera.ENTIDADE
Imports dalmera.DAO
Imports dalmera.APL
Imports dalmera.UTIL
Imports dalmera.Domain
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reads the invoices for the chosen month and filters from either NF or NFTRANSICAO. For each
    ''' invoice it keeps, it takes the tariff components from the item text and writes one row per
    ''' invoice into the temporary statistics table. It also writes one row per listed item into the
    ''' items table. Both tables receive rows in batches of 300. Returns True once the final batches
    ''' are sent, even if every invoice was skipped. Returns False with a message when no invoice
    ''' matches. Returns False without a message when the first CriaTabelas call fails, when
    ''' istrTabNf matches neither source, or when an exception is caught. Sets the iblnTar_* fields
    ''' as a side effect. Batches already executed stay in the tables when a later step fails.
    ''' </summary>
    Private Function MontaTabela(ByVal astrFiltro_Zona As String) As Boolean

        '******************************************************************************************
        'Objetivo...: Gerar a query
        '******************************************************************************************

        Dim blnItens As Boolean

        ' dtmFim is the last day of the month chosen in cmbMesFim and has two uses: it is
        ' DATAFINAL in the query, and it is the cut-off in the sign rule, where a "C" invoice with
        ' DATAST on or before it turns negative. dtmIni is derived from dtmFim, so the two fall in
        ' the same month whatever cmbMesIni says.
        Dim dtmIni, dtmFim As Date
        ' Holds the invoice's MESANO as text, or "01/1900" when it is null. For a "C" invoice the
        ' skip test reads it as MM/yyyy with Left and Right. Text in another layout makes the CInt
        ' or CDate in that test throw, which ends the run in the Catch. The same text closes every
        ' invoice row.
        Dim strMesAno As String
        ' Row counters for the invoice buffer and the item buffer. Each is set to 1 when its
        ' buffer is emptied and goes up by one per row appended, so a value above 300 means 300
        ' rows are waiting to be sent.
        Dim sinQtde_Existe_A4, sinQtde_TarifaCodServ_Itens As Short
        ' strItensCampo is the item text that every BuscaVlrItem call and the item walk search.
        ' strListaCodigos is the escaped CODCLAS that opens each invoice row. sinZona, sinLivro
        ' and lngConta are declared As String and keep zone, book and account as text, with "000",
        ' "00" and "000000" written for null. strNomeCliente is the text BuscaNome returns.
        Dim strItensCampo, strListaCodigos, sinZona, sinLivro, lngConta, strNomeCliente As String
        ' Unit and consumer identifiers, used here only as arguments to BuscaNome. A null gives 0,
        ' and a value that cannot become an Integer throws on assignment and ends the run in the
        ' Catch.
        Dim sinUnidade, sinPonto As Integer
        ' strTipo is the two-letter tipo taken from TA and drives every branch and flag below. It
        ' is changed to its written form only after the last test that needs both letters.
        ' strTarifaTipo starts from it and ends as the text of the tarifa column.
        Dim strTipo, strTarifaTipo As String
        ' Per-invoice flags, each 0 when null. sinParcialCativo and sinLivreVerde count as set
        ' only when equal to 1. sinConvenioSefaz selects the plain column set only when it is 0
        ' and the _Sefaz set for any other value. sinTarifaBranca splits B tipo amounts whenever
        ' it is not 0. sinTipo_Grupo_Tarifario, sinConvenioSefaz and sinTarifaBranca are also
        ' written to the row.
        Dim sinLivreEspecial, sinParcialCativo, sinLivreVerde, sinTipo_Grupo_Tarifario, sinConvenioSefaz, sinTarifaBranca As Short
        ' FLGST and DATAST decide whether a "C" invoice is skipped and, for a kept one, its sign.
        ' They are read once before the filters and again inside the kept block with the same
        ' fallbacks, so both reads give the same values.
        Dim strFlgSt As String
        Dim dtmDataSt As Date
        ' Either 1 or -1. It is set for each kept invoice before any amount is read and is then
        ' multiplied into every amount and every item total of that invoice, and into the value of
        ' each item row.
        Dim sinValor_Positivo_Negativo As Short
        ' FASE of the invoice, written as its own column right after FLGST. A null FASE is written
        ' as "M".
        Dim strSocio As String
        ' Set for each item during the item walk. It turns True when the item's code matches any
        ' of the tested codes or prefixes, and only then is an item row appended for it.
        Dim blnListaTarifaCodServ_Itens As Boolean
        ' The invoice total with the invoice's sign applied. It is written with Str rather than
        ' CStr, so its decimal point is a period whatever the culture.
        Dim dblValorTotal As Double
        ' Parent registration taken from the invoice's consumer entity. It is read for every
        ' invoice, kept or not, and is used only by the partner filter.
        Dim intMatriculaMae As Integer
        ' Both hold text that was escaped with EscapaTextoSql when it was read, which is why the
        ' row writes them without another call. Escaping a second time would double each
        ' backslash.
        Dim strFlgMedFat, strNF_Devolvida As String
        ' MICRO_GERACAO and MICRO_GERACAO_DISTRIBUIDA of the invoice. When either equals 1, the B
        ' tipo part reads the ICMS encargo values; both are also written to the row as text.
        Dim sinLocalLeit, sinLocalLeitMisto As Short

        Dim dblAV_RB, dblAV_RR, dblAV_TE, dblAV_TN As Double
        ' Per-invoice amounts. Each is zeroed at the start of every kept invoice, filled by
        ' BuscaVlrItem or by netting in the branch that matches the tipo, multiplied by the
        ' invoice sign, and written to a column. A value that the invoice's branch does not touch
        ' is written as 0.
        Dim dblFioB_TE1_vaz, dblFioB_TE1_Fora_ponta, dblAplicFioB_TE1, dblFioB_TOTAL, dblMulta_Fio_B, dblFioB_Multa_Infracao As Double
        Dim dblResidual, dblRes_368_baixa_renda, dblFioB_TE2_vaz, dblFioB_TE2_Fora_ponta, dblAplicFioB_TE2 As Double
        Dim dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio, dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio, dblFioB_MULTA_INFRA_KVA_TUSD_TE As Double
        Dim dblRes_Desconto_Tarifario_Baixa_Renda As Double
        Dim dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio, dblFioB_TUSD_Tusd_Fio_B1_Intermediario_Vazio, dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio As Double
        Dim dblAplicFioB_TU1, dblAplicFioB_TU2 As Double
        Dim dblTUSD_Fio_B1_Midia_Tensao_TUSD, dblTUSD_Fio_B1_Intermediario_TUSD, dblTUSD_Fio_B1_Baixa_Tensao_TUSD As Double
        Dim dblTUSD_Fio_B1_Midia_Tensao, dblTUSD_Fio_B1_Baixa_Tensao As Double
        Dim dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda, dblTUSD_Fio_B2_FP_VD_Baixa_Renda As Double
        Dim dblValor_Tusd_Tarifa_Demanda_Usada_Cofins_Adiantado, dblTUSD_Tarifa_Energia_Aplicada As Double
        Dim dblTUSD_Fio_B1_Midia_Tensao_Fora_Ponta, dblTUSD_Fio_B1_Baixa_Tensao_Fora_Ponta As Double
        Dim dblTUSD_Fio_B1_PV_Baixa_Tensao_SM, dblTUSD_Fio_B1_FP_Baixa_Tensao_SM, dblTUSD_Fio_B2_PV_Baixa_Tensao_SM, dblTUSD_Fio_B2_FP_Baixa_Tensao_SM As Double
        Dim dblTUSD_Fio_B2_PV_Midia_Tensao_SM, dblTUSD_Fio_B2_FP_Midia_Tensao_SM As Double
        Dim dblTUSD_Fio_B2_Midia_Tensao_Vazio, dblTUSD_Fio_B2_Intermediario_Vazio, dblTUSD_Fio_B2_Baixa_Tensao_Vazio As Double
        Dim dblAplicTUSD_Fio_B2_Midia_Tensao, dblAplicTUSD_Fio_B2_Intermediario, dblAplicTUSD_Fio_B2_Baixa_Tensao As Double
        Dim dblTUSD_Fio_B2_Midia_Tensao, dblTUSD_Fio_B2_Baixa_Tensao As Double
        Dim dblFioB_TUSD_Tarifa_Demanda_PV_TE, dblFioB_TUSD_Tarifa_Demanda_FP_TE, dblTUSD_Fio_B1_Demanda_Ultrapassada, dblTUSD_Fio_B2_Demanda_Ultrapassada As Double
        Dim dblTUSD_Fio_B3_PV_Midia_Tensao, dblTUSD_Fio_B3_FP_Midia_Tensao, dblTUSD_Fio_B3_PV_Baixa_Tensao, dblTUSD_Fio_B3_FP_Baixa_Tensao As Double
        Dim dblTUSD_Fio_B2_FP_Baixa_Tensao, dblTUSD_Fio_B2_FP_Midia_Tensao As Double
        Dim dblValor_Tusd_MD505_Usado_Cofins_Adiantado, dblValor_Encargos_MD505_Usado_Cofins_Adiantado, dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado As Double
        Dim dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA, dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA, dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA As Double
        Dim dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz, dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz, dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz As Double
        Dim dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA_Sefaz, dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA_Sefaz, dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz As Double
        Dim dblRes_779_FIO_B_PV_baixa_Tensao, dblRes_779_FIO_B_FP_baixa_Tensao, dblRes_779_FIO_B_PV_baixa_Tensao_KVA, dblRes_779_FIO_B_FP_baixa_Tensao_KVA As Double
        Dim dblRes_779_FIO_B_PV_Midia_Tensao, dblRes_779_FIO_B_FP_Midia_Tensao, dblRes_779_FIO_B_PV_Midia_Tensao_KVA, dblRes_779_FIO_B_FP_Midia_Tensao_KVA As Double
        Dim dblEnergiaBruta, dblMulta_FIO_B_KWH_ENERGIA_BRUTA, dblMulta_FIO_B_KVAR_ENERGIA_BRUTA, dblMulta_Fio_B_Demanda_Maxima_TE, dblMulta_Fio_B_Demanda_Maxima_TUSD As Double
        Dim dblRessarcimento_Energia, dblRessarcimento_Energia_KWH_PP, dblRessarcimento_Energia_KWH_FP As Double
        Dim dblFioB_TU1_Fora_ponta, dblFioB_TU1_vaz, dblFioB_TU2_Fora_ponta, dblFioB_TU2_vaz As Double
        ' dblFioB_TU_Sem_Multa is rebuilt for each invoice from the TU1 values and the two energy
        ' fines. dblFioB_TU_Livre is filled only for AL and otherwise keeps the 0 from the reset.
        Dim dblTarifa_Nao_Menu, dblCusto_Transporte, dblTYUSD_FIOB, dblFC8, dblFioB_TU_Sem_Multa, dblFioB_TU_Livre, dblCOFFins, dblPIS As Double
        Dim dblValor_Outros_Itens, dblConta_Energetica_Tarifa, dblValorTributos, dblMulta_Multa_Kvar As Double
        Dim dblConsumo_F_Ponta_Sist_Isol_Tusd, dblConsumo_F_Ponta_Sist_Isol_TE, dblConsumo_Ponta_Sist_Isol_Tusd, dblConsumo_Ponta_Sist_Isol_TE As Double
        Dim dblDemanda_Sist_Isol_Tusd, dblDemanda_Sist_Isol_TE As Double
        ' Bandeira and irrigante totals. They are built by the item walk from code prefixes rather
        ' than by BuscaVlrItem, and they are zeroed just before each invoice's walk.
        Dim dblVALOR_ADICIONAL_BANDEIRA_VERMELHA, dblVALOR_ADICIONAL_BANDEIRA_AMARELA, dblEncargo_Irrigante As Double
        ' These three totals also come from the item walk, where each 9070 or 9090 code goes to
        ' one of them. dblVlr_Verifica is the current item's value, made non-negative before it is
        ' added anywhere.
        Dim dblOutros_Encargos_Servicos, dblValor_Parcelamento, dblDesconto_Tarifa_Social_Baixa_Renda, dblVlr_Verifica As Double

        ' strSqlValues_4 collects invoice rows and strTarifaCodServ_Itens collects item rows. At
        ' each send the buffered rows are appended to whatever strSqlValues or strSqlValues_2
        ' holds, and the whole text becomes the TABLE value given to Execute_2. Both of those are
        ' passed to CriaTabelas, and in the batch sends they are cleared just before that call.
        Dim strSql, strSqlValues, strSqlValues_4, strSqlValues_2, strTarifaCodServ_Itens As String
        ' Numeric code for the tarifa column's AL variant, from 1 to 4, or 0 for any other tarifa.
        ' It is written as quoted text right after the tarifa.
        Dim intCodLiv_Tarifa As Short
        ' Declared As Object, so Count and the For Each below are resolved at run time under
        ' Option Strict Off. The For Each casts each element to the entity type of the branch that
        ' runs.
        Dim objDados As Object
        ' One filter entity and one repository for each source table. Only the pair for the table
        ' named in istrTabNf is used in a run; the other pair is created but stays untouched.
        Dim objNotaFiscal_Fat_Complementar As New entidadeNf
        Dim objFiltroNF_Fat_Complementar As New BLL.Repositorio.repositorioNf
        Dim objNotaFiscalTransicao_Fat_Complementar As New entidadeNfTransicao
        Dim objFiltroNfTransicao_Fat_Compl As New BLL.Repositorio.repositorioNfTransicao

        ' Rows are sent through these two pairs: item rows through objRep_TempEstatisItens and
        ' invoice rows through objRep_TempEstatis. Each send stores the whole statement text in
        ' TABLE and calls Execute_2, and the same entity objects are reused for every batch.
        Dim objTempEstatisItens As New entidadeTempEstatisItens
        Dim objRep_TempEstatisItens As New repositorioTempEstatisItens
        Dim objTempEstatis As New entidadeTempEstatis
        Dim objRep_TempEstatis As New repositorioTempEstatis

        ' The whole run, including every batch send, sits inside this Try. No exception leaves
        ' this method, so a caller learns of a failure only through the False result and the
        ' message box.
        Try
            ' These fields record which tipos appear among the invoices kept in this run. They are
            ' reset here so that flags from a previous run do not carry over. AP invoices are
            ' handled by the group A branch below but have no flag of their own.
            iblnTar_A4 = False
            iblnTar_AA = False
            iblnTar_AL = False
            iblnTar_AS = False
            iblnTar_AV = False
            iblnTar_AX = False
            iblnTar_B = False

            'Verifica se é para filtrar rota 4
            Dim descricao As String = GetFiltroPrefixo()

            ' NF is chosen only when both boxes are checked, and NFTRANSICAO when only chkTrans is
            ' checked. With chkTrans unchecked, istrTabNf keeps the table SetaDados gave ("nf" for
            ' the annual report), matched below without case.
            If chkTrans.CheckState = System.Windows.Forms.CheckState.Checked And chkPreviaFat.CheckState = System.Windows.Forms.CheckState.Checked Then
                istrTabNf = "NF"
            ElseIf chkTrans.CheckState = System.Windows.Forms.CheckState.Checked Then
                istrTabNf = "NFTRANSICAO"
            End If

            ' Builds the last day of the end month as day/month/year text. The month is converted
            ' to a number first, so it carries no leading zero. CDate reads this text using the
            ' current culture's date order, so the result is right only under a day-first culture
            ' such as pt-BR. A month item or year text that is not numeric throws here and ends in
            ' the Catch.
            dtmFim = CDate(UltimoDiaMes(CShort(VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)), CShort(txtAno.Text)) & "/" & CShort(VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)) & "/" & CShort(txtAno.Text))
            ' dtmIni is the first day of the end month, not of cmbMesIni. DATAINICIAL and
            ' DATAFINAL therefore always span one month, while MESANOINI and MESANOFIM carry the
            ' start-to-end month range. Both values are year text followed directly by the month
            ' item text.
            dtmIni = CDate("01/" & VB6.Format(dtmFim, "MM/yyyy"))


            ' The filter entity, the query method and the loop variable's type all depend on the
            ' case taken. Apart from those and the table name passed for FLGMEDFAT, the work in
            ' both cases is the same step for step.
            Select Case UCase(istrTabNf)
                Case "NF"

                    ' The query receives FLGST "C" and the one-month date window together with the
                    ' month range and the filters below. The loop does not depend on what the
                    ' query does with FLGST: it reads each invoice's own FLGST and handles "C" and
                    ' other values separately.
                    objNotaFiscal_Fat_Complementar.FLGST = "C"
                    objNotaFiscal_Fat_Complementar.DATAINICIAL = dtmIni
                    objNotaFiscal_Fat_Complementar.DATAFINAL = dtmFim
                    objNotaFiscal_Fat_Complementar.MESANOINI = txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                    objNotaFiscal_Fat_Complementar.MESANOFIM = txtAno.Text & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)


                    ' From here to the FLGMEDFAT assignment, form settings are copied into the
                    ' filter entity as flags, letters or numbers. Nothing in this method reads
                    ' them back; they matter only to the query method that receives the entity.
                    If chkRen863_2019.CheckState = System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscal_Fat_Complementar.REN863_2019 = True
                    Else
                        objNotaFiscal_Fat_Complementar.REN863_2019 = False
                    End If

                    ' With the route-4 prefix, each route number is built from two characters of
                    ' descricao followed by the last two characters of the route item. The first
                    ' two characters of descricao go into ROTAINI and the last two into ROTAFIM.
                    ' For example, descricao "0409" with route items "0012" and "0020" gives
                    ' ROTAINI 412 and ROTAFIM 920. Without the prefix, the route items are
                    ' converted whole and must be numeric.
                    If descricao <> "" Then
                        objNotaFiscal_Fat_Complementar.ROTA_QUATRO = "1"
                        ' CADERNO is 0 with the route-4 prefix and 1 without it, the reverse of
                        ' ROTA_QUATRO. The two are set together in each case, and ROTAINI and
                        ' ROTAFIM are built differently in each.
                        objNotaFiscal_Fat_Complementar.CADERNO = 0
                        objNotaFiscal_Fat_Complementar.ROTAINI = CInt(Strings.Left(descricao, 2) + Strings.Right(VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex), 2))
                        objNotaFiscal_Fat_Complementar.ROTAFIM = CInt(Strings.Right(descricao, 2) + Strings.Right(VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex), 2))
                    Else
                        objNotaFiscal_Fat_Complementar.ROTA_QUATRO = "0"
                        objNotaFiscal_Fat_Complementar.CADERNO = 1
                        ' Convert.ToInt32 throws a FormatException for an empty or non-numeric
                        ' route item. That exception ends the run in the Catch before any query
                        ' runs or any table is touched.
                        objNotaFiscal_Fat_Complementar.ROTAINI = Convert.ToInt32(VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex))
                        objNotaFiscal_Fat_Complementar.ROTAFIM = Convert.ToInt32(VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex))
                    End If

                    ' A blank or Nothing zone argument sends an empty ZONA, because Trim of
                    ' Nothing has length zero.
                    If Len(Trim(astrFiltro_Zona)) > 0 Then
                        objNotaFiscal_Fat_Complementar.ZONA = astrFiltro_Zona
                    Else
                        objNotaFiscal_Fat_Complementar.ZONA = ""
                    End If
                    ' GRUPO is "A" or "B" only when exactly one of the two boxes is checked. When
                    ' both or neither are checked, it is empty.
                    If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked And chkGrupoB.CheckState <> System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscal_Fat_Complementar.GRUPO = "A"
                    ElseIf chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked And chkGrupoA.CheckState <> System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscal_Fat_Complementar.GRUPO = "B"
                    Else
                        objNotaFiscal_Fat_Complementar.GRUPO = ""
                    End If
                    ' The convênio SEFAZ value is assigned only when one of the two option buttons
                    ' is checked. Otherwise it keeps the value the entity started with, which also
                    ' holds when the microgeração box is unchecked.
                    If chkSomenteMiicrogeradoras.CheckState = System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscal_Fat_Complementar.MICRO_GERACAO = 1
                        objNotaFiscal_Fat_Complementar.MICRO_GERACAO_DISTRIBUIDA = 1
                        If opbSomenteMGSefaz.Checked = True Then
                            objNotaFiscal_Fat_Complementar.MICRO_GERACAO_CONVENIO_SEFAZ = 1
                        ElseIf opbSomenteMGNaoSefaz.Checked = True Then
                            objNotaFiscal_Fat_Complementar.MICRO_GERACAO_CONVENIO_SEFAZ = 0
                        End If
                    Else
                        objNotaFiscal_Fat_Complementar.MICRO_GERACAO = 0
                        objNotaFiscal_Fat_Complementar.MICRO_GERACAO_DISTRIBUIDA = 0
                    End If

                    ' REGIAO is "U" or "R" when one of the two options is checked, and empty when
                    ' neither is.
                    If opbRegiaoUrbano.Checked Then
                        objNotaFiscal_Fat_Complementar.REGIAO = "U"
                    ElseIf opbRegiaoRural.Checked Then
                        objNotaFiscal_Fat_Complementar.REGIAO = "R"
                    Else
                        objNotaFiscal_Fat_Complementar.REGIAO = ""
                    End If

                    ' Only the Checked state gives 1. An indeterminate check state counts as
                    ' unchecked, here and in the other checkbox tests of this method.
                    If chkFatComplementar.CheckState = System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscal_Fat_Complementar.FATURA_COMPLEMENTAR = 1
                    Else
                        objNotaFiscal_Fat_Complementar.FATURA_COMPLEMENTAR = 0
                    End If

                    ' MontaFiltroDataLeitura receives the table name, "NF" here and "NFTRANSICAO"
                    ' in the other branch, and its result goes into FLGMEDFAT of the filter
                    ' entity.
                    objNotaFiscal_Fat_Complementar.FLGMEDFAT = MontaFiltroDataLeitura("NF")

                    ' Every element of the result must be an entidadeNf, because the For Each
                    ' below casts each one to that type. An element of another type raises
                    ' InvalidCastException and ends the run in the Catch.
                    objDados = objFiltroNF_Fat_Complementar.SelectOthersTables_2(objNotaFiscal_Fat_Complementar)
                    If objDados.Count > 0 Then

                        ' Called here with 0 and the invoice count. Inside the loop it is called
                        ' once per invoice with 1 and 0, so the number of calls there matches the
                        ' count given here.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, objDados.Count, "")
                        ' When CriaTabelas returns False, no rows are written and MontaTabela
                        ' stays False without a message, since nothing here assigns it.
                        If CriaTabelas(strSqlValues, strSqlValues_2, True, True, True) Then

                            ' Both counters start at 1, not 0, which is what makes each batch
                            ' close at 300 rows.
                            strTarifaCodServ_Itens = ""
                            strSqlValues_4 = ""
                            sinQtde_Existe_A4 = 1
                            sinQtde_TarifaCodServ_Itens = 1

                            ' Each invoice is handled completely, filters, amounts, item walk and
                            ' row, before the next one. A batch can be sent in the middle of the
                            ' loop, so rows from earlier invoices can already be in the tables
                            ' when a later invoice fails.
                            For Each objNotaFiscalLoop As entidadeNf In objDados
                                ' Every invoice starts as kept. Only the status check and the
                                ' partner filter below can change that.
                                blnItens = True
                                ' A null MATRICULA becomes 0, which the partner filter below
                                ' treats as having no parent registration.
                                intMatriculaMae = IIf(IsDBNull(objNotaFiscalLoop.entidadeCONSUM.MATRICULA), 0, objNotaFiscalLoop.entidadeCONSUM.MATRICULA)

                                ' IIf evaluates both value arguments before choosing, so the
                                ' property is read even when it holds DBNull; the null test only
                                ' decides which value is returned. Trim makes " C " count as "C",
                                ' and a null gives an empty text, which is not "C".
                                strFlgSt = Trim(IIf(IsDBNull(objNotaFiscalLoop.FLGST), "", objNotaFiscalLoop.FLGST))
                                ' A null DATAST becomes the fallback text converted to a Date. The
                                ' sign rule then compares that fallback with dtmFim like any other
                                ' DATAST.
                                dtmDataSt = IIf(IsDBNull(objNotaFiscalLoop.DATAST), "1900-01-01", objNotaFiscalLoop.DATAST)
                                ' When DATAST and MESANO are both null, a "C" invoice has its
                                ' fallback DATAST on the first day of the fallback month. That
                                ' falls inside the range the skip test checks, so under a
                                ' day-first culture such an invoice is skipped.
                                strMesAno = IIf(IsDBNull(objNotaFiscalLoop.MESANO), "01/1900", objNotaFiscalLoop.MESANO)

                                If strFlgSt = "C" Then
                                    ' An invoice with FLGST "C" whose DATAST falls inside its own
                                    ' billing month is left out entirely. MESANO is read as
                                    ' MM/yyyy: the first two characters are the month and the last
                                    ' four the year. Both ends of the range are inclusive, and the
                                    ' last day comes from UltimoDiaMes, so the check covers the
                                    ' whole of a short month. An invoice with FLGST "C" and DATAST
                                    ' outside that month is kept, and the sign rule further down
                                    ' decides its sign.
                                    If dtmDataSt >= CDate("01/" & strMesAno) And dtmDataSt <= CDate(UltimoDiaMes(CInt(Strings.Left(strMesAno, 2)), CInt(Strings.Right(strMesAno, 4))) & "/" & strMesAno) Then
                                        blnItens = False
                                    Else
                                        blnItens = True
                                    End If
                                End If

                                ' When istrSocios is "1", this assignment replaces the result of
                                ' the status check above, so an invoice that check left out can be
                                ' taken back in. Index 1 keeps only invoices with a MATRICULA
                                ' above zero. Index 2 keeps only those with zero or null
                                ' MATRICULA. Any other index leaves the earlier result as it is.
                                If istrSocios = "1" Then
                                    If cmbSocios.SelectedIndex = 1 Then
                                        blnItens = intMatriculaMae > 0
                                    ElseIf cmbSocios.SelectedIndex = 2 Then
                                        blnItens = intMatriculaMae = 0
                                    End If
                                End If

                                ' Everything up to the matching End If runs only for kept
                                ' invoices. A skipped invoice writes no row and no item rows, but
                                ' still advances the progress bar after the End If.
                                If blnItens Then
                                    ' A null ITENSSERV becomes an empty text. The item walk then
                                    ' does not run, so the item-walk totals stay 0 and no item
                                    ' rows are written for this invoice.
                                    strItensCampo = IIf(IsDBNull(objNotaFiscalLoop.ITENSSERV), "", objNotaFiscalLoop.ITENSSERV)
                                    ' CODCLAS is escaped here, once, and the row start writes
                                    ' strListaCodigos without escaping it again. A null becomes
                                    ' "0000".
                                    strListaCodigos = EscapaTextoSql(IIf(IsDBNull(objNotaFiscalLoop.CODCLAS), "0000", objNotaFiscalLoop.CODCLAS))
                                    ' Zone, book and account are kept unescaped here and escaped
                                    ' at each place they are written. sinZona goes into the
                                    ' invoice row and into every item row of this invoice.
                                    sinZona = IIf(IsDBNull(objNotaFiscalLoop.ZONA), "000", objNotaFiscalLoop.ZONA)
                                    sinLivro = IIf(IsDBNull(objNotaFiscalLoop.LIVRO), "00", objNotaFiscalLoop.LIVRO)
                                    lngConta = IIf(IsDBNull(objNotaFiscalLoop.CONTA), "000000", objNotaFiscalLoop.CONTA)
                                    ' The assignment to Integer converts the Object that IIf
                                    ' returns. A null gives 0, and a value that does not fit an
                                    ' Integer throws.
                                    sinUnidade = IIf(IsDBNull(objNotaFiscalLoop.UNID_ID), 0, objNotaFiscalLoop.UNID_ID)
                                    sinPonto = IIf(IsDBNull(objNotaFiscalLoop.CONS_ID), 0, objNotaFiscalLoop.CONS_ID)
                                    ' The tipo is the third and fourth characters of TA, and a
                                    ' null TA falls back to the literal shown. A TA shorter than
                                    ' three characters gives an empty or one-letter tipo. Such a
                                    ' tipo matches neither branch below and gets only the amounts
                                    ' read for every invoice.
                                    strTipo = Mid(IIf(IsDBNull(objNotaFiscalLoop.TA), "01B1", objNotaFiscalLoop.TA), 3, 2)
                                    ' BuscaNome is called once for each kept invoice with the
                                    ' consumer, the unit and the first letter of the tipo, before
                                    ' strTipo is rewritten. Its result goes into the row escaped,
                                    ' right after the account.
                                    strNomeCliente = BuscaNome(sinPonto, sinUnidade, Strings.Left(strTipo, 1))
                                    ' These values are assigned to Short variables. The AL logic
                                    ' tests parcial cativo and livre verde for the exact value 1,
                                    ' so any other stored value behaves like 0.
                                    sinLivreEspecial = IIf(IsDBNull(objNotaFiscalLoop.LIVREESPECIAL), 0, objNotaFiscalLoop.LIVREESPECIAL)
                                    sinLivreVerde = IIf(IsDBNull(objNotaFiscalLoop.LIVRE_VERDE), 0, objNotaFiscalLoop.LIVRE_VERDE)
                                    sinParcialCativo = IIf(IsDBNull(objNotaFiscalLoop.PARCIALMENTE_CATIVO), 0, objNotaFiscalLoop.PARCIALMENTE_CATIVO)
                                    strSocio = IIf(IsDBNull(objNotaFiscalLoop.FASE), "M", objNotaFiscalLoop.FASE)
                                    strFlgSt = Trim(IIf(IsDBNull(objNotaFiscalLoop.FLGST), "", objNotaFiscalLoop.FLGST))
                                    dtmDataSt = IIf(IsDBNull(objNotaFiscalLoop.DATAST), "1900-01-01", objNotaFiscalLoop.DATAST)
                                    strFlgMedFat = EscapaTextoSql(Trim(IIf(IsDBNull(objNotaFiscalLoop.FLGMEDFAT), "", objNotaFiscalLoop.FLGMEDFAT)))
                                    ' A null FATURA_FINAL gives 0, which Trim turns into the text
                                    ' "0" before it is escaped. The value is written as quoted
                                    ' text.
                                    strNF_Devolvida = EscapaTextoSql(Trim(IIf(IsDBNull(objNotaFiscalLoop.FATURA_FINAL), 0, objNotaFiscalLoop.FATURA_FINAL)))
                                    sinTipo_Grupo_Tarifario = Trim(IIf(IsDBNull(objNotaFiscalLoop.IRRIGACAO_AQUICULTURA), 0, objNotaFiscalLoop.IRRIGACAO_AQUICULTURA))
                                    ' CShort rounds a fractional value to the nearest whole
                                    ' number, with halves going to the even neighbour, and throws
                                    ' when the value is not numeric or lies outside the Short
                                    ' range.
                                    sinConvenioSefaz = CShort(IIf(IsDBNull(objNotaFiscalLoop.MICRO_GERACAO_CONVENIO_SEFAZ), 0, objNotaFiscalLoop.MICRO_GERACAO_CONVENIO_SEFAZ))
                                    ' These fields go through Trim as text and are converted to
                                    ' Short by the assignment, which Option Strict Off allows. A
                                    ' value that is not numeric throws, and the Catch at the end
                                    ' stops the whole run after any batches already sent. A null
                                    ' becomes 0.
                                    sinLocalLeit = Trim(IIf(IsDBNull(objNotaFiscalLoop.MICRO_GERACAO), 0, objNotaFiscalLoop.MICRO_GERACAO))
                                    sinLocalLeitMisto = Trim(IIf(IsDBNull(objNotaFiscalLoop.MICRO_GERACAO_DISTRIBUIDA), 0, objNotaFiscalLoop.MICRO_GERACAO_DISTRIBUIDA))
                                    sinTarifaBranca = Trim(IIf(IsDBNull(objNotaFiscalLoop.TARIFA_BRANCA), 0, objNotaFiscalLoop.TARIFA_BRANCA))

                                    ' Sign rule for every amount of this invoice. An invoice with
                                    ' FLGST "C" and DATAST on or before dtmFim counts with sign
                                    ' -1, so all its amounts enter the totals as negatives. One
                                    ' whose DATAST is after dtmFim counts as +1, like any invoice
                                    ' with another FLGST. Every amount read below is multiplied by
                                    ' this factor. A new amount must be multiplied too, or the
                                    ' totals for these invoices will not line up with the rest of
                                    ' their row.
                                    If strFlgSt = "C" Then
                                        If dtmDataSt <= dtmFim Then
                                            sinValor_Positivo_Negativo = -1
                                        Else
                                            sinValor_Positivo_Negativo = 1
                                        End If
                                    Else
                                        sinValor_Positivo_Negativo = 1
                                    End If
                                    ' The invoice total takes the same sign as its components, and
                                    ' a null VALORTOT counts as 0.
                                    dblValorTotal = IIf(IsDBNull(objNotaFiscalLoop.VALORTOT), 0, objNotaFiscalLoop.VALORTOT) * sinValor_Positivo_Negativo

                                    ' strTarifaTipo is the first letter for B tipos and both
                                    ' letters otherwise. For example, "B2" gives "B" and "AV"
                                    ' gives "AV".
                                    strTarifaTipo = Strings.Left(strTipo, IIf(Strings.Left(strTipo, 1) = "B", 1, 2))

                                    ' An A4 invoice is grouped with B in the tarifa column, while
                                    ' its tipo column still says A4. The iblnTar_A4 flag and the
                                    ' A4 branch below still test strTipo, not this value.
                                    If strTarifaTipo = "A4" Then strTarifaTipo = "B"

                                    ' These flags are only ever set to True during the run, never
                                    ' cleared. Each one ends up True when at least one kept
                                    ' invoice had that tipo.
                                    If strTipo = "A4" Then iblnTar_A4 = True
                                    If strTipo = "AA" Then iblnTar_AA = True
                                    If strTipo = "AL" Then iblnTar_AL = True
                                    If strTipo = "AS" Then iblnTar_AS = True
                                    If strTipo = "AV" Then iblnTar_AV = True
                                    If strTipo = "AX" Then iblnTar_AX = True
                                    If Not iblnTar_B And Strings.Left(strTipo, 1) = "B" Then iblnTar_B = True

                                    ' Each branch below sets only part of these amounts. They are
                                    ' zeroed for every invoice so that a value from the previous
                                    ' invoice is not written into this invoice's row. Any new
                                    ' amount that is written to the row needs a reset here too.
                                    dblFioB_TE1_vaz = 0
                                    dblFioB_TE1_Fora_ponta = 0
                                    dblAplicFioB_TE1 = 0
                                    dblAplicFioB_TE2 = 0
                                    dblFioB_TOTAL = 0
                                    dblMulta_Fio_B = 0
                                    dblFioB_Multa_Infracao = 0
                                    dblResidual = 0
                                    dblFioB_TU_Livre = 0
                                    dblRes_368_baixa_renda = 0
                                    dblFioB_TE2_vaz = 0
                                    dblFioB_TE2_Fora_ponta = 0
                                    dblAplicFioB_TE2 = 0
                                    dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio = 0
                                    dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio = 0
                                    dblFioB_MULTA_INFRA_KVA_TUSD_TE = 0
                                    dblRes_Desconto_Tarifario_Baixa_Renda = 0
                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                    dblFioB_TUSD_Tusd_Fio_B1_Intermediario_Vazio = 0
                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                    dblTUSD_Fio_B1_Midia_Tensao_TUSD = 0
                                    dblTUSD_Fio_B1_Intermediario_TUSD = 0
                                    dblTUSD_Fio_B1_Baixa_Tensao_TUSD = 0
                                    dblTUSD_Fio_B1_Midia_Tensao = 0
                                    dblTUSD_Fio_B1_Baixa_Tensao = 0
                                    dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = 0
                                    dblTUSD_Fio_B2_FP_VD_Baixa_Renda = 0
                                    dblValor_Tusd_Tarifa_Demanda_Usada_Cofins_Adiantado = 0
                                    dblTUSD_Tarifa_Energia_Aplicada = 0
                                    dblTUSD_Fio_B1_Midia_Tensao_Fora_Ponta = 0
                                    dblTUSD_Fio_B1_Baixa_Tensao_Fora_Ponta = 0
                                    dblTUSD_Fio_B1_PV_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B1_FP_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B2_PV_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B2_FP_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B2_PV_Midia_Tensao_SM = 0
                                    dblTUSD_Fio_B2_FP_Midia_Tensao_SM = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = 0
                                    dblTUSD_Fio_B2_Midia_Tensao_Vazio = 0
                                    dblTUSD_Fio_B2_Intermediario_Vazio = 0
                                    dblTUSD_Fio_B2_Baixa_Tensao_Vazio = 0
                                    dblAplicTUSD_Fio_B2_Midia_Tensao = 0
                                    dblAplicTUSD_Fio_B2_Intermediario = 0
                                    dblAplicTUSD_Fio_B2_Baixa_Tensao = 0
                                    dblTUSD_Fio_B2_Midia_Tensao = 0
                                    dblTUSD_Fio_B2_Baixa_Tensao = 0
                                    dblFioB_TUSD_Tarifa_Demanda_PV_TE = 0
                                    dblFioB_TUSD_Tarifa_Demanda_FP_TE = 0
                                    dblTUSD_Fio_B1_Demanda_Ultrapassada = 0
                                    dblTUSD_Fio_B2_Demanda_Ultrapassada = 0
                                    dblTUSD_Fio_B3_PV_Midia_Tensao = 0
                                    dblTUSD_Fio_B3_FP_Midia_Tensao = 0
                                    dblTUSD_Fio_B3_PV_Baixa_Tensao = 0
                                    dblTUSD_Fio_B3_FP_Baixa_Tensao = 0
                                    dblTUSD_Fio_B2_FP_Baixa_Tensao = 0
                                    dblTUSD_Fio_B2_FP_Midia_Tensao = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA_Sefaz = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA_Sefaz = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = 0
                                    dblRes_779_FIO_B_PV_baixa_Tensao = 0
                                    dblRes_779_FIO_B_FP_baixa_Tensao = 0
                                    dblRes_779_FIO_B_PV_baixa_Tensao_KVA = 0
                                    dblRes_779_FIO_B_FP_baixa_Tensao_KVA = 0
                                    dblRes_779_FIO_B_PV_Midia_Tensao = 0
                                    dblRes_779_FIO_B_FP_Midia_Tensao = 0
                                    dblRes_779_FIO_B_PV_Midia_Tensao_KVA = 0
                                    dblRes_779_FIO_B_FP_Midia_Tensao_KVA = 0
                                    dblEnergiaBruta = 0
                                    dblMulta_FIO_B_KWH_ENERGIA_BRUTA = 0
                                    dblMulta_FIO_B_KVAR_ENERGIA_BRUTA = 0
                                    dblMulta_Fio_B_Demanda_Maxima_TE = 0
                                    dblMulta_Fio_B_Demanda_Maxima_TUSD = 0
                                    dblRessarcimento_Energia = 0
                                    dblRessarcimento_Energia_KWH_PP = 0
                                    dblRessarcimento_Energia_KWH_FP = 0
                                    dblFioB_TU1_Fora_ponta = 0
                                    dblFioB_TU1_vaz = 0
                                    dblFioB_TU2_Fora_ponta = 0
                                    dblFioB_TU2_vaz = 0
                                    dblTarifa_Nao_Menu = 0
                                    dblCusto_Transporte = 0
                                    dblTYUSD_FIOB = 0
                                    dblValor_Outros_Itens = 0
                                    dblConta_Energetica_Tarifa = 0
                                    dblValorTributos = 0
                                    dblMulta_Multa_Kvar = 0
                                    dblConsumo_F_Ponta_Sist_Isol_Tusd = 0
                                    dblConsumo_F_Ponta_Sist_Isol_TE = 0
                                    dblConsumo_Ponta_Sist_Isol_Tusd = 0
                                    dblConsumo_Ponta_Sist_Isol_TE = 0
                                    dblDemanda_Sist_Isol_Tusd = 0
                                    dblDemanda_Sist_Isol_TE = 0

                                    'Calculando o total de fio b
                                    'Baixa de Tensao
                                    dblFioB_TU1_Fora_ponta =
                                    (BuscaVlrItem(strItensCampo, "0302030001") + BuscaVlrItem(strItensCampo, "0302063001")) * sinValor_Positivo_Negativo
                                    'Rural
                                    dblFioB_TU1_Fora_ponta = dblFioB_TU1_Fora_ponta + (BuscaVlrItem(strItensCampo, "0302063035") * sinValor_Positivo_Negativo)
                                    'Baixa de Tensao
                                    dblFioB_TU1_vaz = BuscaVlrItem(strItensCampo, "0302030003") * sinValor_Positivo_Negativo
                                    'Media Tensao 
                                    dblFioB_TU2_Fora_ponta = BuscaVlrItem(strItensCampo, "0302020033") * sinValor_Positivo_Negativo
                                    ' TU1 and TU2 are read before the tipo branches, so they apply
                                    ' to every kept invoice whatever its tipo. TU2 fora ponta and
                                    ' TU2 vazio each get their own column, while TU1 feeds both a
                                    ' shared column and dblFioB_TU_Sem_Multa.
                                    dblFioB_TU2_vaz = BuscaVlrItem(strItensCampo, "302020034") * sinValor_Positivo_Negativo
                                    ' This branch covers AS, A4 and every B tipo. Group A tipos
                                    ' AA, AV, AL, AP and AX take the ElseIf branch. A tipo in
                                    ' neither list gets only the amounts read after End If.
                                    If strTipo = "AS" Or strTipo = "A4" Or Strings.Left(strTipo, 1) = "B" Then
                                        ' AS and A4 read single codes for each fio B amount. B
                                        ' tipos add up several codes and split them further by
                                        ' tarifa branca.
                                        If Strings.Left(strTipo, 1) <> "B" Then
                                            dblFioB_TE1_vaz = BuscaVlrItem(strItensCampo, "0302010008") * sinValor_Positivo_Negativo
                                            dblFioB_TE1_Fora_ponta = BuscaVlrItem(strItensCampo, "0302010009") * sinValor_Positivo_Negativo
                                            dblAplicFioB_TE1 = BuscaVlrItem(strItensCampo, "0302110009") * sinValor_Positivo_Negativo
                                            ' AS and A4 read neither the two KVAR fines nor the
                                            ' KVA infraction fine, nor the microgeração ICMS
                                            ' values, nor the KVA fallback; those all sit in the B
                                            ' part. Their fine sum is therefore 0, and the row
                                            ' writes TE2 fora ponta and aplicação TE2 in the two
                                            ' positions the fines choose between.
                                            dblFioB_TE2_vaz = BuscaVlrItem(strItensCampo, "0302020008") * sinValor_Positivo_Negativo
                                            dblFioB_TE2_Fora_ponta = BuscaVlrItem(strItensCampo, "0302020009") * sinValor_Positivo_Negativo
                                            dblAplicFioB_TE2 = BuscaVlrItem(strItensCampo, "0302120009") * sinValor_Positivo_Negativo
                                        Else
                                            ' Each of the four codes is looked up separately in
                                            ' the same item text, and the sum takes the invoice
                                            ' sign once. For example, item values 10, 5, 0 and 2
                                            ' on an invoice whose sign is -1 give -17.
                                            dblFioB_TE1_vaz =
                                            (BuscaVlrItem(strItensCampo, "030201008") +
                                            BuscaVlrItem(strItensCampo, "030201018") +
                                            BuscaVlrItem(strItensCampo, "030201028") +
                                            BuscaVlrItem(strItensCampo, "030201038")
                                            ) * sinValor_Positivo_Negativo
                                            ' Without tarifa branca, fora ponta and aplicação are
                                            ' taken as one amount each. With tarifa branca, the
                                            ' amounts are split into média tensão, intermediário
                                            ' and baixa tensão parts, which go to separate
                                            ' columns. The columns of the other case stay at zero.
                                            If sinTarifaBranca = 0 Then
                                                dblFioB_TE1_Fora_ponta = BuscaVlrItem(strItensCampo, "030201009") * sinValor_Positivo_Negativo
                                                dblAplicFioB_TE1 = BuscaVlrItem(strItensCampo, "030211009") * sinValor_Positivo_Negativo
                                            Else
                                                dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030201019") * sinValor_Positivo_Negativo
                                                dblFioB_TUSD_Tusd_Fio_B1_Intermediario_Vazio = BuscaVlrItem(strItensCampo, "030201029") * sinValor_Positivo_Negativo
                                                dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030201039") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B1_Midia_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110190") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B1_Intermediario_TUSD = BuscaVlrItem(strItensCampo, "0302110290") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B1_Baixa_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110390") * sinValor_Positivo_Negativo
                                            End If
                                            dblFioB_TOTAL = BuscaVlrItem(strItensCampo, "030301009") * sinValor_Positivo_Negativo
                                            dblMulta_Fio_B = BuscaVlrItem(strItensCampo, "030401009") * sinValor_Positivo_Negativo
                                            dblFioB_Multa_Infracao = BuscaVlrItem(strItensCampo, "030411009") * sinValor_Positivo_Negativo

                                            ' Microgeração invoices, and those with
                                            ' MICRO_GERACAO_DISTRIBUIDA, read the ICMS encargo
                                            ' value into the plain or the _Sefaz variable
                                            ' depending on the convênio flag. The other side stays
                                            ' at zero, so each invoice fills only one of the two
                                            ' column sets.
                                            If sinLocalLeit = 1 Or sinLocalLeitMisto = 1 Then
                                                If sinConvenioSefaz = 0 Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302020992") * sinValor_Positivo_Negativo
                                                Else
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = BuscaVlrItem(strItensCampo, "0302020992") * sinValor_Positivo_Negativo
                                                End If
                                            End If

                                            ' Like TE1 vazio above, TE2 vazio is the sum of four
                                            ' codes, and the tarifa branca split below works the
                                            ' same way.
                                            dblFioB_TE2_vaz = (BuscaVlrItem(strItensCampo, "030202008") +
                                            BuscaVlrItem(strItensCampo, "030202018") +
                                            BuscaVlrItem(strItensCampo, "030202028") +
                                            BuscaVlrItem(strItensCampo, "030202038")) * sinValor_Positivo_Negativo
                                            If sinTarifaBranca = 0 Then
                                                dblFioB_TE2_Fora_ponta = BuscaVlrItem(strItensCampo, "030202009") * sinValor_Positivo_Negativo
                                                dblAplicFioB_TE2 = BuscaVlrItem(strItensCampo, "030212009") * sinValor_Positivo_Negativo
                                            Else
                                                dblTUSD_Fio_B2_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030202019") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Intermediario_Vazio = BuscaVlrItem(strItensCampo, "030202029") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030202039") * sinValor_Positivo_Negativo
                                                dblAplicTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "030212019") * sinValor_Positivo_Negativo
                                                dblAplicTUSD_Fio_B2_Intermediario = BuscaVlrItem(strItensCampo, "030212029") * sinValor_Positivo_Negativo
                                                dblAplicTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "030212039") * sinValor_Positivo_Negativo
                                            End If

                                            ' These two fines and the infraction fine feed both
                                            ' the KVA fallback just below and the choice of
                                            ' columns when the row is written.
                                            dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio = BuscaVlrItem(strItensCampo, "030302009") * sinValor_Positivo_Negativo
                                            dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio = BuscaVlrItem(strItensCampo, "030402009") * sinValor_Positivo_Negativo
                                            dblFioB_MULTA_INFRA_KVA_TUSD_TE = BuscaVlrItem(strItensCampo, "030412009") * sinValor_Positivo_Negativo

                                            ' Reads the KVA ICMS encargo value for microgeração
                                            ' invoices into the plain or the _Sefaz KVA variable.
                                            ' The fallback below first tests that variable for 0,
                                            ' so a nonzero value read here is left as it is.
                                            If sinLocalLeit = 1 Or sinLocalLeitMisto = 1 Then
                                                If sinConvenioSefaz = 0 Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = BuscaVlrItem(strItensCampo, "0302020994") * sinValor_Positivo_Negativo
                                                Else
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = BuscaVlrItem(strItensCampo, "0302020994") * sinValor_Positivo_Negativo
                                                End If
                                            End If

                                            ' Fallback for the KVA ICMS encargo value. It applies
                                            ' only when no value was read for the invoice's SEFAZ
                                            ' side and the two KVAR fines add up to more than
                                            ' zero. The value is TE2 fora ponta minus the fines.
                                            ' When that difference is positive, aplicação TE2
                                            ' minus the infraction fine is added. With TE2 fora
                                            ' ponta 100, fines 20 and 10, aplicação 15 and
                                            ' infraction 5 on a +1 invoice, the result is 70, then
                                            ' 70 + 10 = 80.
                                            If sinConvenioSefaz = 0 Then
                                                If dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = 0 Then
                                                    If dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio > 0 Then
                                                        dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = (dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio)) * sinValor_Positivo_Negativo
                                                        If dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio) > 0 Then
                                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA + (dblAplicFioB_TE2 - dblFioB_MULTA_INFRA_KVA_TUSD_TE)
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                If dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = 0 Then
                                                    If dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio > 0 Then
                                                        dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = (dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio)) * sinValor_Positivo_Negativo
                                                        If dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio) > 0 Then
                                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz + (dblAplicFioB_TE2 - dblFioB_MULTA_INFRA_KVA_TUSD_TE)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' These reads apply to AS, A4 and every B tipo, whichever
                                        ' inner branch ran.
                                        dblResidual = BuscaVlrItem(strItensCampo, "0302010016") * sinValor_Positivo_Negativo
                                        dblRes_368_baixa_renda = BuscaVlrItem(strItensCampo, "0302010017") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010018") * sinValor_Positivo_Negativo
                                        dblRes_Desconto_Tarifario_Baixa_Renda = BuscaVlrItem(strItensCampo, "0302020015") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020018") * sinValor_Positivo_Negativo
                                        'ContaGrafica
                                        dblConsumo_F_Ponta_Sist_Isol_Tusd = BuscaVlrItem(strItensCampo, "0302020012") * sinValor_Positivo_Negativo
                                        ' Both fora ponta isolated-system values are set only in
                                        ' this branch. Group A invoices write 0 in these two
                                        ' columns and fill the ponta and demand ones instead.
                                        dblConsumo_F_Ponta_Sist_Isol_TE = BuscaVlrItem(strItensCampo, "0302020031") * sinValor_Positivo_Negativo

                                    ElseIf strTipo = "AA" Or strTipo = "AV" Or strTipo = "AL" Or strTipo = "AP" Or strTipo = "AX" Then
                                        ' Group A branch for AA, AV, AL, AP and AX. The vazio
                                        ' values and aplicação TU values are zeroed here before
                                        ' being read, and each netting step below starts from
                                        ' these zeros.
                                        dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                        dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                        dblTUSD_Fio_B1_Midia_Tensao = 0
                                        dblTUSD_Fio_B1_Baixa_Tensao = 0
                                        ' These two are zeroed here rather than in the per-invoice
                                        ' reset, and they are read only by the TUSD netting inside
                                        ' this branch.
                                        dblAplicFioB_TU1 = 0
                                        dblAplicFioB_TU2 = 0

                                        ' The values used in advance are read into the plain or
                                        ' the _Sefaz variables depending on the convênio flag.
                                        ' Each is then matched against a fio B1 vazio value below.
                                        If sinConvenioSefaz = 0 Then
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302012010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302012011") * sinValor_Positivo_Negativo
                                        Else
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = BuscaVlrItem(strItensCampo, "0302012010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = BuscaVlrItem(strItensCampo, "0302012011") * sinValor_Positivo_Negativo
                                        End If

                                        dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = BuscaVlrItem(strItensCampo, "0302010041")
                                        dblTUSD_Fio_B2_FP_VD_Baixa_Renda = BuscaVlrItem(strItensCampo, "0302010042")
                                        ' Both values are made non-negative and then given the
                                        ' invoice's sign. An item value of -8 on an invoice whose
                                        ' sign is -1 ends as -8, and on a +1 invoice as 8.
                                        If dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda < 0 Then dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda * -1
                                        If dblTUSD_Fio_B2_FP_VD_Baixa_Renda < 0 Then dblTUSD_Fio_B2_FP_VD_Baixa_Renda = dblTUSD_Fio_B2_FP_VD_Baixa_Renda * -1
                                        dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_VD_Baixa_Renda = dblTUSD_Fio_B2_FP_VD_Baixa_Renda * sinValor_Positivo_Negativo

                                        ' These two values, like the RGR and fio B2 FP VD values
                                        ' above, are set only in this branch. AS, A4 and B
                                        ' invoices write 0 in their columns.
                                        dblValor_Tusd_Tarifa_Demanda_Usada_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302010043") * sinValor_Positivo_Negativo
                                        dblTUSD_Tarifa_Energia_Aplicada = BuscaVlrItem(strItensCampo, "0302010044") * sinValor_Positivo_Negativo

                                        ' The line that opens this branch sets this value to zero,
                                        ' so this block runs for every tipo here. The value read
                                        ' from the item text replaces it.
                                        If dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0 Then
                                            dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302010010") * sinValor_Positivo_Negativo
                                            'Cofins Adiantado
                                            If sinConvenioSefaz = 0 Then
                                                ' The value used in advance (MD505 or its SEFAZ
                                                ' counterpart) is netted against the fio B1 média
                                                ' tensão vazio value, and neither result goes below
                                                ' zero by this step. With vazio 50 and 80 used, the
                                                ' used value becomes 50 and vazio becomes 0. With
                                                ' vazio 120 and 80 used, vazio becomes 40 and the
                                                ' used value stays 80. The used value is written to
                                                ' its own column, so after this step it holds only
                                                ' the part actually matched.
                                                If dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio <= dblValor_Tusd_MD505_Usado_Cofins_Adiantado Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblValor_Tusd_MD505_Usado_Cofins_Adiantado
                                                End If
                                            Else
                                                If dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio <= dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz
                                                End If
                                            End If

                                            dblTUSD_Fio_B1_Midia_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110010") * sinValor_Positivo_Negativo
                                            ' dblAplicFioB_TU1 is zero at the start of this branch
                                            ' and is not changed before this point. A positive
                                            ' value therefore passes through unchanged, and a
                                            ' value of zero or below is left as it is.
                                            If dblTUSD_Fio_B1_Midia_Tensao_TUSD > 0 Then
                                                If dblTUSD_Fio_B1_Midia_Tensao_TUSD <= dblAplicFioB_TU1 Then
                                                    dblTUSD_Fio_B1_Midia_Tensao_TUSD = 0
                                                Else
                                                    dblTUSD_Fio_B1_Midia_Tensao_TUSD = dblTUSD_Fio_B1_Midia_Tensao_TUSD - dblAplicFioB_TU1
                                                End If
                                            End If

                                            ' AL only. When partially captive, a separate code is
                                            ' read into dblTUSD_Fio_B1_Midia_Tensao and taken off
                                            ' the vazio value. Otherwise the vazio code itself is
                                            ' read into it and taken off the already netted vazio
                                            ' value. The TUSD part is then cleared unless it is
                                            ' negative.
                                            If strTipo = "AL" Then
                                                If sinParcialCativo = 1 Then
                                                    ' Partially captive AL takes a separate code off the
                                                    ' vazio value that was already netted. For example,
                                                    ' vazio 40 after netting and a code value of 15
                                                    ' leave vazio at 25 and put 15 in
                                                    ' dblTUSD_Fio_B1_Midia_Tensao, while the TUSD part
                                                    ' keeps its value.
                                                    dblTUSD_Fio_B1_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302010060") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblTUSD_Fio_B1_Midia_Tensao
                                                Else
                                                    ' The vazio code itself is read again here and
                                                    ' subtracted from the netted vazio value. With
                                                    ' nothing used in advance and the code at 120 on a
                                                    ' +1 invoice, vazio ends at 0 and
                                                    ' dblTUSD_Fio_B1_Midia_Tensao holds 120.
                                                    dblTUSD_Fio_B1_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302010010") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblTUSD_Fio_B1_Midia_Tensao
                                                    ' After the value has moved to the média tensão
                                                    ' column, the TUSD part is kept only when negative.
                                                    If dblTUSD_Fio_B1_Midia_Tensao_TUSD >= 0 Then
                                                        dblTUSD_Fio_B1_Midia_Tensao_TUSD = 0
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' As with média tensão, the line that opens this branch
                                        ' zeroes this value, so this block runs for every tipo
                                        ' here.
                                        If dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0 Then
                                            dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302010011") * sinValor_Positivo_Negativo
                                            'Cofins Adiantado
                                            If sinConvenioSefaz = 0 Then
                                                ' Same netting as for média tensão, but the fio B1
                                                ' baixa tensão vazio value is netted against the
                                                ' ICMS encargo value used in advance. For example,
                                                ' vazio 30 against 45 used leaves 30 used and vazio
                                                ' 0.
                                                If dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio <= dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado Then
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado
                                                End If
                                            Else
                                                If dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio <= dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz Then
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz
                                                End If
                                            End If

                                            ' dblAplicFioB_TU2 is zero at this point, so a
                                            ' positive value passes through unchanged.
                                            dblTUSD_Fio_B1_Baixa_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110011") * sinValor_Positivo_Negativo
                                            If dblTUSD_Fio_B1_Baixa_Tensao_TUSD > 0 Then
                                                If dblTUSD_Fio_B1_Baixa_Tensao_TUSD <= dblAplicFioB_TU2 Then
                                                    dblTUSD_Fio_B1_Baixa_Tensao_TUSD = 0
                                                Else
                                                    dblTUSD_Fio_B1_Baixa_Tensao_TUSD = dblTUSD_Fio_B1_Baixa_Tensao_TUSD - dblAplicFioB_TU2
                                                End If
                                            End If


                                            ' Same AL handling as for média tensão, using the
                                            ' baixa tensão codes.
                                            If strTipo = "AL" Then
                                                If sinParcialCativo = 1 Then
                                                    ' The partially captive baixa tensão case uses its
                                                    ' own code, as média tensão does, and leaves the
                                                    ' TUSD part as it was after netting.
                                                    dblTUSD_Fio_B1_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302010061") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblTUSD_Fio_B1_Baixa_Tensao
                                                Else
                                                    dblTUSD_Fio_B1_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302010011") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblTUSD_Fio_B1_Baixa_Tensao
                                                    If dblTUSD_Fio_B1_Baixa_Tensao_TUSD >= 0 Then
                                                        dblTUSD_Fio_B1_Baixa_Tensao_TUSD = 0
                                                    End If
                                                End If
                                            End If

                                        End If
                                        'TotalFioB
                                        dblFioB_TE1_vaz = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio + dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio

                                        'Cofins Adiantado
                                        If sinConvenioSefaz = 0 Then
                                            ' These KVA values used in advance go into their own
                                            ' columns. Outside the convênio, they are also added
                                            ' together into the combined KVA column when the row
                                            ' is written.
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA = BuscaVlrItem(strItensCampo, "0302022010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = BuscaVlrItem(strItensCampo, "0302022011") * sinValor_Positivo_Negativo
                                        Else
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA_Sefaz = BuscaVlrItem(strItensCampo, "0302022010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = BuscaVlrItem(strItensCampo, "0302022011") * sinValor_Positivo_Negativo
                                        End If

                                        ' Group A residual adds two codes, while the AS, A4 and B
                                        ' branch reads one other code into the same variable. Both
                                        ' end in the same residual column.
                                        dblResidual = BuscaVlrItem(strItensCampo, "0302010020") * sinValor_Positivo_Negativo
                                        dblResidual = dblResidual + BuscaVlrItem(strItensCampo, "0302010024") * sinValor_Positivo_Negativo
                                        ' These six SM values are read for every group A tipo.
                                        ' Five of them are set only here; fio B2 FP média tensão
                                        ' SM is also set in the other branch, from a different
                                        ' code.
                                        dblTUSD_Fio_B1_PV_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010021") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B1_FP_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010025") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_PV_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010121") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010123") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_PV_Midia_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010022") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010026") * sinValor_Positivo_Negativo

                                        ' Zeroed before being read so that, for tipos where the AL
                                        ' step below does not run, each value comes only from its
                                        ' own code.
                                        dblTUSD_Fio_B2_Midia_Tensao_Vazio = 0
                                        dblTUSD_Fio_B2_Baixa_Tensao_Vazio = 0
                                        dblTUSD_Fio_B2_Midia_Tensao = 0
                                        dblTUSD_Fio_B2_Baixa_Tensao = 0

                                        dblAV_RB = BuscaVlrItem(strItensCampo, "01AV011101")
                                        dblAV_RR = BuscaVlrItem(strItensCampo, "01AV011102")
                                        dblAV_TE = BuscaVlrItem(strItensCampo, "01AV011105")
                                        dblAV_TN = BuscaVlrItem(strItensCampo, "01AV011106")

                                        ' The média tensão vazio and aplicação B2 values are read
                                        ' for every tipo in this branch, and only AL moves them
                                        ' below.
                                        dblTUSD_Fio_B2_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302020010") * sinValor_Positivo_Negativo
                                        dblAplicTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302120010") * sinValor_Positivo_Negativo

                                        If strTipo = "AL" Then
                                            If sinParcialCativo = 1 Then
                                                ' Partially captive AL reads a separate code into
                                                ' dblTUSD_Fio_B2_Midia_Tensao and, unlike the other
                                                ' AL case, leaves the vazio and aplicação values
                                                ' exactly as read.
                                                dblTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020060") * sinValor_Positivo_Negativo
                                            Else
                                                ' AL that is not partially captive. The whole amount
                                                ' of this code moves from the vazio column to
                                                ' dblTUSD_Fio_B2_Midia_Tensao. With the code at 70,
                                                ' vazio goes from 70 to 0 and
                                                ' dblTUSD_Fio_B2_Midia_Tensao takes the 70. The
                                                ' aplicação value is kept only when negative.
                                                dblTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020010") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Midia_Tensao_Vazio = dblTUSD_Fio_B2_Midia_Tensao_Vazio - dblTUSD_Fio_B2_Midia_Tensao

                                                If dblAplicTUSD_Fio_B2_Midia_Tensao >= 0 Then
                                                    dblAplicTUSD_Fio_B2_Midia_Tensao = 0
                                                End If
                                            End If
                                        End If

                                        ' The baixa tensão vazio and aplicação B2 values are read
                                        ' for every group A tipo, like the média tensão pair
                                        ' above, and only AL changes them below.
                                        dblTUSD_Fio_B2_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302020011") * sinValor_Positivo_Negativo
                                        dblAplicTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302120011") * sinValor_Positivo_Negativo

                                        ' AL that is not partially captive. As with média tensão,
                                        ' the whole amount of this code moves from the vazio
                                        ' column to dblTUSD_Fio_B2_Baixa_Tensao, and aplicação is
                                        ' kept only when negative.
                                        If strTipo = "AL" Then
                                            If sinParcialCativo = 1 Then
                                                ' As with média tensão, partially captive AL reads
                                                ' its own code here and leaves vazio and aplicação
                                                ' untouched.
                                                dblTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020061") * sinValor_Positivo_Negativo
                                            Else
                                                dblTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020011") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Baixa_Tensao_Vazio = dblTUSD_Fio_B2_Baixa_Tensao_Vazio - dblTUSD_Fio_B2_Baixa_Tensao

                                                If dblAplicTUSD_Fio_B2_Baixa_Tensao >= 0 Then
                                                    dblAplicTUSD_Fio_B2_Baixa_Tensao = 0
                                                End If
                                            End If
                                        End If

                                        ' The four demand values are set only in this branch; AS,
                                        ' A4 and B invoices write 0 for them. Fora ponta demand
                                        ' may gain an AV addition just below.
                                        dblFioB_TUSD_Tarifa_Demanda_PV_TE = BuscaVlrItem(strItensCampo, "0302020041") * sinValor_Positivo_Negativo
                                        dblFioB_TUSD_Tarifa_Demanda_FP_TE = BuscaVlrItem(strItensCampo, "0302020042") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B1_Demanda_Ultrapassada = BuscaVlrItem(strItensCampo, "0302020043") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_Demanda_Ultrapassada = BuscaVlrItem(strItensCampo, "0302020044") * sinValor_Positivo_Negativo

                                        ' AV also adds a second code into the fora ponta demand
                                        ' value.
                                        If strTipo = "AV" Then
                                            dblFioB_TUSD_Tarifa_Demanda_FP_TE = dblFioB_TUSD_Tarifa_Demanda_FP_TE + (BuscaVlrItem(strItensCampo, "0302060023") * sinValor_Positivo_Negativo)
                                        End If

                                        ' TE2 vazio is added up only after the AL moves, so for AL
                                        ' that is not partially captive it no longer includes the
                                        ' amounts moved to the B2 columns.
                                        dblFioB_TE2_vaz = dblTUSD_Fio_B2_Midia_Tensao_Vazio + dblTUSD_Fio_B2_Baixa_Tensao_Vazio

                                        ' The four B3 values are set only in this branch. The two
                                        ' média tensão ones may gain AL additions below, while the
                                        ' baixa tensão pair comes from its own codes alone.
                                        dblTUSD_Fio_B3_PV_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020021") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B3_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020023") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B3_PV_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020121") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B3_FP_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020123") * sinValor_Positivo_Negativo

                                        ' AL alone adds extra codes into the B3 média tensão
                                        ' values and reads the eight Res 779 values. For every
                                        ' other tipo these columns stay at zero from the reset.
                                        If strTipo = "AL" Then
                                            dblTUSD_Fio_B3_PV_Midia_Tensao = dblTUSD_Fio_B3_PV_Midia_Tensao + (BuscaVlrItem(strItensCampo, "0302060021") * sinValor_Positivo_Negativo)
                                            dblTUSD_Fio_B3_FP_Midia_Tensao = dblTUSD_Fio_B3_FP_Midia_Tensao + (BuscaVlrItem(strItensCampo, "0302060025") * sinValor_Positivo_Negativo)

                                            dblRes_779_FIO_B_PV_baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020051") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020052") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_PV_baixa_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020053") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_baixa_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020054") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_PV_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020055") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020056") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_PV_Midia_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020057") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_Midia_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020058") * sinValor_Positivo_Negativo
                                        End If

                                        ' Group A reads fio B2 FP média tensão from a different
                                        ' code than the AS, A4 and B branch, and both write the
                                        ' same column. Fio B2 FP baixa tensão is set only here.
                                        dblTUSD_Fio_B2_FP_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020022") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020026") * sinValor_Positivo_Negativo

                                        ' The ponta consumption and the demand isolated-system
                                        ' values are set only in this branch. AS, A4 and B
                                        ' invoices write 0 in these four columns.
                                        dblConsumo_Ponta_Sist_Isol_Tusd = BuscaVlrItem(strItensCampo, "0302020013") * sinValor_Positivo_Negativo
                                        dblConsumo_Ponta_Sist_Isol_TE = BuscaVlrItem(strItensCampo, "0302020014") * sinValor_Positivo_Negativo
                                        dblDemanda_Sist_Isol_Tusd = BuscaVlrItem(strItensCampo, "0302020027") * sinValor_Positivo_Negativo
                                        dblDemanda_Sist_Isol_TE = BuscaVlrItem(strItensCampo, "0302020028") * sinValor_Positivo_Negativo
                                    End If

                                    ' Read for every kept invoice, whatever its tipo, including
                                    ' tipos that matched neither branch.
                                    dblEnergiaBruta = BuscaVlrItem(strItensCampo, "0301000003") * sinValor_Positivo_Negativo
                                    ' The kWh fine adds two codes and the KVAR fine reads one,
                                    ' both signed. Each is tested for 0 when dblFioB_TU_Sem_Multa
                                    ' is built, and the two are written added together in a single
                                    ' column.
                                    dblMulta_FIO_B_KWH_ENERGIA_BRUTA = (BuscaVlrItem(strItensCampo, "0302030009") + BuscaVlrItem(strItensCampo, "0302062009")) * sinValor_Positivo_Negativo
                                    dblMulta_FIO_B_KVAR_ENERGIA_BRUTA = BuscaVlrItem(strItensCampo, "0302030010") * sinValor_Positivo_Negativo
                                    ' Each demand fine adds two codes and takes the invoice sign
                                    ' once. The TE and TUSD fines go to separate columns.
                                    dblMulta_Fio_B_Demanda_Maxima_TE = (BuscaVlrItem(strItensCampo, "0302020029") + BuscaVlrItem(strItensCampo, "0302062029")) * sinValor_Positivo_Negativo
                                    dblMulta_Fio_B_Demanda_Maxima_TUSD = (BuscaVlrItem(strItensCampo, "0302020030") + BuscaVlrItem(strItensCampo, "0302062030")) * sinValor_Positivo_Negativo
                                    ' Each ressarcimento value adds two codes, each signed before
                                    ' the sum, so the result equals the signed total of the two.
                                    ' The same pattern holds for the kWh ponta and fora ponta
                                    ' values below.
                                    dblRessarcimento_Energia = (BuscaVlrItem(strItensCampo, "0602020001") * sinValor_Positivo_Negativo) + (BuscaVlrItem(strItensCampo, "0604020001") * sinValor_Positivo_Negativo)
                                    dblRessarcimento_Energia_KWH_PP = (BuscaVlrItem(strItensCampo, "0602020002") * sinValor_Positivo_Negativo) + (BuscaVlrItem(strItensCampo, "0604020002") * sinValor_Positivo_Negativo)
                                    dblRessarcimento_Energia_KWH_FP = (BuscaVlrItem(strItensCampo, "0602020003") * sinValor_Positivo_Negativo) + (BuscaVlrItem(strItensCampo, "0604020003") * sinValor_Positivo_Negativo)

                                    ' These values are read for every kept invoice and go straight
                                    ' to their own columns with no further adjustment.
                                    dblTarifa_Nao_Menu = BuscaVlrItem(strItensCampo, "0302030012") * sinValor_Positivo_Negativo
                                    dblCusto_Transporte = BuscaVlrItem(strItensCampo, "0302990041") * sinValor_Positivo_Negativo
                                    dblConta_Energetica_Tarifa = BuscaVlrItem(strItensCampo, "0302050002") * sinValor_Positivo_Negativo
                                    dblValorTributos = (BuscaVlrItem(strItensCampo, "0302070002") + BuscaVlrItem(strItensCampo, "0302070005")) * sinValor_Positivo_Negativo 'NOTA TECNICA Nº 0112/2021-SRM/ANEEL

                                    dblMulta_Multa_Kvar = BuscaVlrItem(strItensCampo, "0302020032") * sinValor_Positivo_Negativo

                                    ' Rebuilt from zero for each invoice, using only the TU1
                                    ' values and the two energy fines.
                                    dblFioB_TU_Sem_Multa = 0

                                    ' dblFioB_TU_Sem_Multa takes each TU1 part only when the
                                    ' matching fine is zero. With fora ponta 40 and vazio 10, a
                                    ' kWh fine of 0 and a KVAR fine of 3 give 40. With both fines
                                    ' at 0 it is 50. With a kWh fine above zero and a KVAR fine of
                                    ' 0 it is 10.
                                    If dblMulta_FIO_B_KWH_ENERGIA_BRUTA = 0 Then dblFioB_TU_Sem_Multa = dblFioB_TU1_Fora_ponta

                                    If dblMulta_FIO_B_KVAR_ENERGIA_BRUTA = 0 Then dblFioB_TU_Sem_Multa = dblFioB_TU_Sem_Multa + dblFioB_TU1_vaz

                                    ' Only AL fills the livre column. For every other tipo it
                                    ' keeps the 0 set in the reset.
                                    If strTipo = "AL" Then dblFioB_TU_Livre = BuscaVlrItem(strItensCampo, "0302030030") * sinValor_Positivo_Negativo

                                    ' The item-walk totals are zeroed right before the walk, so
                                    ' each invoice's totals hold only its own items.
                                    dblVALOR_ADICIONAL_BANDEIRA_VERMELHA = 0
                                    dblVALOR_ADICIONAL_BANDEIRA_AMARELA = 0
                                    dblEncargo_Irrigante = 0
                                    dblDesconto_Tarifa_Social_Baixa_Renda = 0
                                    dblOutros_Encargos_Servicos = 0
                                    dblValor_Parcelamento = 0
                                    dblTYUSD_FIOB = 0

                                    ' tamanho is the trimmed length of the item text. An empty or
                                    ' all-blank ITENSSERV skips the loop, which leaves every total
                                    ' in it at zero. CodServ and VlrCodServ are also not declared
                                    ' here; they are read after each BuscaCodItem call.
                                    Dim tamanho As Long = Len(Trim(strItensCampo))
                                    ' IndCodServ is not declared in this method. It must be reset
                                    ' to 1 before each invoice's item text is walked, or the walk
                                    ' would start where the previous invoice's walk ended.
                                    IndCodServ = 1
                                    ' The walk continues while IndCodServ is within the trimmed
                                    ' length. IndCodServ goes up by one at the bottom of each pass
                                    ' and is handed to BuscaCodItem at the top of each pass.
                                    While IndCodServ <= tamanho
                                        ' CodServ and VlrCodServ are read right after this call
                                        ' and nowhere else in the loop, so each pass works on the
                                        ' code and value as they stand when it returns.
                                        BuscaCodItem(IndCodServ, strItensCampo)

                                        If IsNumeric(VlrCodServ) Then
                                            ' Val reads only a period as the decimal point and
                                            ' stops at the first character it cannot read.
                                            ' IsNumeric, in contrast, follows the current culture.
                                            ' The value text is therefore expected with a period,
                                            ' or no decimal part at all. Text that is not numeric
                                            ' counts as 0 but can still make the item listed
                                            ' below.
                                            dblVlr_Verifica = Val(VlrCodServ)
                                        Else
                                            dblVlr_Verifica = 0
                                        End If
                                        ' Each item's value becomes non-negative before the
                                        ' invoice's sign is applied. Every total in this loop
                                        ' therefore takes the magnitude of the item and the sign
                                        ' of the invoice, and the item's own sign is lost. For
                                        ' example, an item value of -12.5 becomes 12.5, and then
                                        ' -12.5 again on an invoice whose sign is -1.
                                        If dblVlr_Verifica < 0 Then dblVlr_Verifica = dblVlr_Verifica * -1
                                        ' Reset for each item so that only a match below lists it.
                                        ' Within a pass the flag is only ever set to True, so an
                                        ' item is listed at most once.
                                        blnListaTarifaCodServ_Itens = False
                                        ' Mid(CodServ, 1, 4) takes the first four characters. A
                                        ' code shorter than four characters yields fewer
                                        ' characters and matches none of the four-character
                                        ' prefixes.
                                        If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then
                                            dblVALOR_ADICIONAL_BANDEIRA_AMARELA = dblVALOR_ADICIONAL_BANDEIRA_AMARELA + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If
                                        'Como 9080 não existe mais (estão 9080061,9080066,9080067)
                                        If Mid(CodServ, 1, 4) = "9080" And Not (Mid(CodServ, 1, 10) = "9080000061" Or Mid(CodServ, 1, 10) = "9080000066" Or Mid(CodServ, 1, 10) = "9080000067") Then
                                            dblVALOR_ADICIONAL_BANDEIRA_VERMELHA = dblVALOR_ADICIONAL_BANDEIRA_VERMELHA + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' These three codes are exactly the ones left out of the
                                        ' vermelha total just above, so each 9080 code adds to one
                                        ' of the two totals and not both.
                                        If (Mid(CodServ, 1, 10) = "9080000061" Or Mid(CodServ, 1, 10) = "9080000066" Or Mid(CodServ, 1, 10) = "9080000067") Then
                                            dblTYUSD_FIOB = dblTYUSD_FIOB + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' Every code beginning with 9030 adds to the irrigante
                                        ' total and is listed.
                                        If Mid(CodServ, 1, 4) = "9030" Then
                                            dblEncargo_Irrigante = dblEncargo_Irrigante + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' This code adds to no total in this loop. Its value
                                        ' already went into dblMulta_Multa_Kvar through
                                        ' BuscaVlrItem above. The flag only puts it in the item
                                        ' table.
                                        If Mid(CodServ, 1, 10) = "0302020032" Then
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' This single code goes to the desconto total, which it
                                        ' shares with every 9090 code below. It is also one of the
                                        ' nine codes kept out of dblOutros_Encargos_Servicos.
                                        If Mid(CodServ, 1, 10) = "9070000088" Then
                                            dblDesconto_Tarifa_Social_Baixa_Renda = dblDesconto_Tarifa_Social_Baixa_Renda + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        If Mid(CodServ, 1, 4) = "9090" Then
                                            dblDesconto_Tarifa_Social_Baixa_Renda = dblDesconto_Tarifa_Social_Baixa_Renda + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' Every code beginning with 9070 must land in exactly one
                                        ' of three totals. This exclusion list must therefore
                                        ' equal the eight codes summed into dblValor_Parcelamento
                                        ' below, plus 9070000088, which goes into
                                        ' dblDesconto_Tarifa_Social_Baixa_Renda above. A code
                                        ' added to only one of these lists would be counted twice
                                        ' or not at all. Comparison is on the first ten
                                        ' characters, so a longer code with one of these
                                        ' ten-character beginnings is treated the same way.
                                        If Mid(CodServ, 1, 4) = "9070" And
                                            Mid(CodServ, 1, 10) <> "9070000088" And
                                            Mid(CodServ, 1, 10) <> "9070000008" And
                                            Mid(CodServ, 1, 10) <> "9070000009" And
                                            Mid(CodServ, 1, 10) <> "9070000002" And
                                            Mid(CodServ, 1, 10) <> "9070000094" And
                                            Mid(CodServ, 1, 10) <> "9070000095" And
                                            Mid(CodServ, 1, 10) <> "9070000001" And
                                            Mid(CodServ, 1, 10) <> "9070000003" And
                                            Mid(CodServ, 1, 10) <> "9070000062" Then

                                            dblOutros_Encargos_Servicos = dblOutros_Encargos_Servicos + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        If Mid(CodServ, 1, 10) = "9070000008" Or
                                            Mid(CodServ, 1, 10) = "9070000009" Or
                                            Mid(CodServ, 1, 10) = "9070000002" Or
                                            Mid(CodServ, 1, 10) = "9070000094" Or
                                            Mid(CodServ, 1, 10) = "9070000095" Or
                                            Mid(CodServ, 1, 10) = "9070000001" Or
                                            Mid(CodServ, 1, 10) = "9070000003" Or
                                            Mid(CodServ, 1, 10) = "9070000062" Then

                                            dblValor_Parcelamento = (dblValor_Parcelamento + (dblVlr_Verifica * sinValor_Positivo_Negativo))
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' Each listed item becomes one row with these fields:
                                        ' code, description, signed value, zone and the first
                                        ' letter of strTipo. The value is the only field written
                                        ' without quotes, so it must remain a plain number. CStr
                                        ' writes a comma as the decimal separator under a culture
                                        ' such as pt-BR, which is why the Replace is needed. Each
                                        ' row ends in ", ", which the flush removes.
                                        If blnListaTarifaCodServ_Itens Then
                                            'TAriFa
                                            strTarifaCodServ_Itens = strTarifaCodServ_Itens & "('" & EscapaTextoSql(CodServ) & "','" & EscapaTextoSql(codTodescri(CodServ)) & "'," & Replace(CStr(dblVlr_Verifica * sinValor_Positivo_Negativo), ",", ".") & ",'" & EscapaTextoSql(sinZona) & "','" & EscapaTextoSql(Strings.Left(strTipo, 1)) & "'), "

                                            'contador de qde
                                            sinQtde_TarifaCodServ_Itens = sinQtde_TarifaCodServ_Itens + 1

                                            ' Item rows use their own buffer and counter with the
                                            ' same 300-row limit, independent of the invoice rows.
                                            ' This batch can therefore be sent in the middle of
                                            ' one invoice's items, and one invoice's items can end
                                            ' up split across two statements. The buffer and
                                            ' counter are reset only when CriaTabelas returns
                                            ' True.
                                            If sinQtde_TarifaCodServ_Itens > 300 Then
                                                ' Len - 2 drops the ", " after the last item row
                                                ' before the text is appended to strSqlValues_2. The
                                                ' buffer always ends in ", " at this point, since a
                                                ' row was just appended.
                                                strSqlValues_2 = strSqlValues_2 & Strings.Left(strTarifaCodServ_Itens, Len(strTarifaCodServ_Itens) - 2)
                                                objTempEstatisItens.TABLE = strSqlValues_2
                                                ' An exception from this send skips the rest of the
                                                ' run and lands in the Catch. Batches sent before it
                                                ' stay in the tables.
                                                objRep_TempEstatisItens.Execute_2(objTempEstatisItens)

                                                strSqlValues_2 = ""

                                                If CriaTabelas(strSqlValues, strSqlValues_2, False, False, True) Then
                                                    strTarifaCodServ_Itens = ""
                                                    sinQtde_TarifaCodServ_Itens = 1
                                                End If
                                            End If
                                        End If

                                        ' Moves the walk to the next position in the item text
                                        ' after each pass.
                                        IndCodServ = IndCodServ + 1
                                    End While

                                    ' The column order of this row must match the column list of
                                    ' the statement these rows are appended to. The NF and
                                    ' NFTRANSICAO branches build the same sequence, so a column
                                    ' added here must be added at the same position in both.
                                    ' Numeric values are written as quoted text, with a period as
                                    ' the decimal separator.
                                    strSqlValues_4 = strSqlValues_4 & "('" & strListaCodigos & "', "
                                    ' CStr of a Double writes no thousands separator, so any comma
                                    ' the Replace finds is the decimal separator. Very large or
                                    ' very small values come out in exponent form, such as
                                    ' "1E+20", and are quoted like any other value.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE1_vaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE1_Fora_ponta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicFioB_TE1), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblResidual), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_368_baixa_renda), ",", ".") & "', "
                                    ' TE2 vazio is one code for AS and A4, the sum of four codes
                                    ' for B tipos, and the sum of the two B2 vazio values for
                                    ' group A.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE2_vaz), ",", ".") & "', "

                                    ' These two column positions carry different amounts depending
                                    ' on the fines. When the KVAR fines add up to more than zero,
                                    ' they hold the fine sum and the KVA infraction fine.
                                    ' Otherwise they hold TE2 fora ponta and aplicação TE2. The
                                    ' same fine-sum test drives the KVA fallback above, so both
                                    ' must change together.
                                    If dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio > 0 Then
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio), ",", ".") & "', "
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_MULTA_INFRA_KVA_TUSD_TE), ",", ".") & "', "
                                    Else
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE2_Fora_ponta), ",", ".") & "', "
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicFioB_TE2), ",", ".") & "', "
                                    End If

                                    ' Filled only in the AS, A4 and B branch; group A invoices
                                    ' write 0 here.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_Desconto_Tarifario_Baixa_Renda), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_F_Ponta_Sist_Isol_Tusd), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_F_Ponta_Sist_Isol_TE), ",", ".") & "', "
                                    ' Fio B1 média and baixa tensão vazio come from the B branch
                                    ' with tarifa branca or from the netting in group A.
                                    ' Intermediário vazio comes only from the B branch with tarifa
                                    ' branca.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tusd_Fio_B1_Intermediario_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio), ",", ".") & "', "
                                    ' The three B1 TUSD values follow the same split: média and
                                    ' baixa from B with tarifa branca or from group A,
                                    ' intermediário only from B with tarifa branca.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Midia_Tensao_TUSD), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Intermediario_TUSD), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Baixa_Tensao_TUSD), ",", ".") & "', "
                                    ' These two are set only for AL in group A, so every other
                                    ' tipo writes 0 here.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Baixa_Tensao), ",", ".") & "', "
                                    ' These four values are set only in the group A branch.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_VD_Baixa_Renda), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Tarifa_Demanda_Usada_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Tarifa_Energia_Aplicada), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Midia_Tensao_Fora_Ponta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Baixa_Tensao_Fora_Ponta), ",", ".") & "', "
                                    ' Of these six SM values, the first five come only from group
                                    ' A; the last, fio B2 FP média tensão SM, comes from either
                                    ' branch.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_PV_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_FP_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_PV_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_PV_Midia_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Midia_Tensao_SM), ",", ".") & "', "
                                    ' B2 vazio and aplicação values: média and baixa tensão from
                                    ' group A or from B with tarifa branca, and intermediário only
                                    ' from B with tarifa branca.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Midia_Tensao_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Intermediario_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Baixa_Tensao_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicTUSD_Fio_B2_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicTUSD_Fio_B2_Intermediario), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicTUSD_Fio_B2_Baixa_Tensao), ",", ".") & "', "
                                    ' Set only for AL in group A.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Baixa_Tensao), ",", ".") & "', "
                                    ' The demand values from here and the four B3 values after
                                    ' them are set only in group A.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tarifa_Demanda_PV_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tarifa_Demanda_FP_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Demanda_Ultrapassada), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Demanda_Ultrapassada), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_PV_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_FP_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_PV_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_FP_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_baixa_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_baixa_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_Midia_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_Midia_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_Ponta_Sist_Isol_Tusd), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_Ponta_Sist_Isol_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblDemanda_Sist_Isol_Tusd), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblDemanda_Sist_Isol_TE), ",", ".") & "', "
                                    ' Plain and _Sefaz columns for the values used in advance. For
                                    ' a given invoice only the set chosen by sinConvenioSefaz can
                                    ' be nonzero; the other set stays 0 from the reset.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz), ",", ".") & "', "
                                    ' Read for every kept invoice, as are the fine and
                                    ' ressarcimento columns that follow.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblEnergiaBruta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblCusto_Transporte), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTYUSD_FIOB), ",", ".") & "', "
                                    ' The kWh and KVAR fines share this one column.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_FIO_B_KWH_ENERGIA_BRUTA + dblMulta_FIO_B_KVAR_ENERGIA_BRUTA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Fio_B_Demanda_Maxima_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Fio_B_Demanda_Maxima_TUSD), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRessarcimento_Energia), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRessarcimento_Energia_KWH_PP), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRessarcimento_Energia_KWH_FP), ",", ".") & "', "
                                    ' TU1 fora ponta and vazio share this one column.
                                    ' dblFioB_TU_Sem_Multa, further on, includes each part only
                                    ' when the matching fine is zero.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU1_Fora_ponta + dblFioB_TU1_vaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU2_Fora_ponta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU2_vaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTarifa_Nao_Menu), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU_Sem_Multa), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU_Livre), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Outros_Itens), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConta_Energetica_Tarifa), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValorTributos), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Multa_Kvar), ",", ".") & "', "
                                    ' Str always writes a period as the decimal point and puts a
                                    ' leading space before non-negative numbers, which Trim
                                    ' removes. For example, Str(12.5) gives " 12.5" and Str(-3)
                                    ' gives "-3". The Replace finds no comma in these values.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblValorTotal)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblVALOR_ADICIONAL_BANDEIRA_AMARELA)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblVALOR_ADICIONAL_BANDEIRA_VERMELHA)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblEncargo_Irrigante)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblOutros_Encargos_Servicos)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblValor_Parcelamento)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblDesconto_Tarifa_Social_Baixa_Renda)), ",", ".") & "', "
                                    ' Both texts were escaped when they were read, so they go in
                                    ' as they are.
                                    strSqlValues_4 = strSqlValues_4 & "'" & strFlgMedFat & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & strNF_Devolvida & "', "
                                    ' CStr of a Short has no decimal part, so these five values
                                    ' are written without the comma Replace.
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinTipo_Grupo_Tarifario) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinLocalLeit) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinLocalLeitMisto) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinConvenioSefaz) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinTarifaBranca) & "', "

                                    ' This column holds the three KVA values added together, only
                                    ' for invoices outside the convênio. For convênio SEFAZ
                                    ' invoices it is written as "0", and their KVA values are
                                    ' found only in the _Sefaz columns above.
                                    If sinConvenioSefaz = 0 Then
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA + dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA + dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA)), ",", ".") & "', "
                                    Else
                                        strSqlValues_4 = strSqlValues_4 & "'0',"
                                    End If
                                    ' FLGST is written with surrounding blanks already trimmed,
                                    ' then escaped.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strFlgSt) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strSocio) & "', "

                                    ' strTipo is rewritten only here, after every use above that
                                    ' needs the two-letter tipo. Group A keeps both letters and
                                    ' anything else keeps its first letter. AL then gains "P" when
                                    ' partially captive, followed by "V" or "A" by LIVRE_VERDE.
                                    ' For example, "B2" becomes "B", and "AL" with
                                    ' PARCIALMENTE_CATIVO 1 and LIVRE_VERDE 0 becomes "ALPA".
                                    strTipo = IIf(Strings.Left(strTipo, 1) = "A", strTipo, Strings.Left(strTipo, 1))
                                    If strTipo = "AL" Then
                                        strTipo = strTipo & IIf(sinParcialCativo = 1, "P", "")
                                        strTipo = strTipo & IIf(sinLivreVerde = 1, "V", "A")

                                    End If
                                    ' The rewritten tipo goes into its own column, before zone,
                                    ' book, account and client name.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strTipo) & "',"

                                    ' Zone, book, account and client name are escaped here, at the
                                    ' point of use, and written as quoted text in that order.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(sinZona) & "','" & EscapaTextoSql(sinLivro) & "','" & EscapaTextoSql(lngConta) & "','" & EscapaTextoSql(strNomeCliente) & "',"

                                    ' The tarifa column gets the same AL suffixes as strTipo. "A4"
                                    ' was already mapped to "B" before this point.
                                    If strTarifaTipo = "AL" Then
                                        strTarifaTipo = strTarifaTipo & IIf(sinParcialCativo = 1, "P", "")
                                        strTarifaTipo = strTarifaTipo & IIf(sinLivreVerde = 1, "V", "A")
                                    End If
                                    ' Written after the AL suffix step, so an AL invoice writes
                                    ' one of ALA, ALPA, ALV or ALPV here.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strTarifaTipo) & "',"

                                    ' The numeric code covers only the four AL variants; every
                                    ' other tarifa gets 0.
                                    If strTarifaTipo = "ALA" Then
                                        intCodLiv_Tarifa = 1
                                    ElseIf strTarifaTipo = "ALPA" Then
                                        intCodLiv_Tarifa = 2
                                    ElseIf strTarifaTipo = "ALV" Then
                                        intCodLiv_Tarifa = 3
                                    ElseIf strTarifaTipo = "ALPV" Then
                                        intCodLiv_Tarifa = 4
                                    Else
                                        intCodLiv_Tarifa = 0
                                    End If

                                    ' Written as quoted text, like the other numbers in the row.
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(intCodLiv_Tarifa) & "',"

                                    ' MESANO closes the row, and every row ends in "), " so that
                                    ' the flush can remove the last two characters.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strMesAno) & "'"
                                    strSqlValues_4 = strSqlValues_4 & "), "

                                    sinQtde_Existe_A4 = sinQtde_Existe_A4 + 1

                                    ' Invoice rows are batched. The counter starts at 1 and rises
                                    ' once per row, so it passes 300 right after the 300th row,
                                    ' and each statement carries 300 rows. Left(..., Len - 2)
                                    ' removes the ", " that ends every row, leaving the closing
                                    ' parenthesis. strSqlValues is cleared before CriaTabelas runs
                                    ' again. The row buffer and counter are reset only when
                                    ' CriaTabelas returns True; otherwise the next rows are
                                    ' appended to rows already sent.
                                    If sinQtde_Existe_A4 > 300 Then
                                        strSqlValues = strSqlValues & Strings.Left(strSqlValues_4, Len(strSqlValues_4) - 2)
                                        objTempEstatis.TABLE = strSqlValues
                                        ' As with the item rows, an exception from this send ends
                                        ' the run in the Catch, and batches sent earlier stay in
                                        ' place.
                                        objRep_TempEstatis.Execute_2(objTempEstatis)

                                        strSqlValues = ""

                                        If CriaTabelas(strSqlValues, strSqlValues_2, False, True, False) Then
                                            strSqlValues_4 = ""
                                            sinQtde_Existe_A4 = 1
                                        End If
                                    End If
                                End If

                                ' Runs for skipped invoices too, so the progress bar advances
                                ' exactly once per invoice in objDados, the count it was started
                                ' with. DoEvents lets the form repaint and respond between
                                ' invoices. Any event handler it lets run sees this routine's form
                                ' fields as they are at that moment.
                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                                System.Windows.Forms.Application.DoEvents()
                            Next

                            ' Sends the item rows left over from the last partial batch. The
                            ' length check avoids an empty statement when no item was listed or
                            ' the last batch was sent exactly at its limit. The counter test
                            ' always holds because the counter never drops below 1.
                            If sinQtde_TarifaCodServ_Itens > 0 And Len(Trim(strTarifaCodServ_Itens)) > 0 Then
                                strSqlValues_2 = strSqlValues_2 & Strings.Left(strTarifaCodServ_Itens, Len(strTarifaCodServ_Itens) - 2)
                                objTempEstatisItens.TABLE = strSqlValues_2
                                objRep_TempEstatisItens.Execute_2(objTempEstatisItens)
                            End If

                            ' Sends the invoice rows left over from the last partial batch. The
                            ' length check avoids an empty statement when every invoice was
                            ' skipped or the last batch was sent exactly at its limit.
                            If sinQtde_Existe_A4 > 0 And Len(Trim(strSqlValues_4)) > 0 Then
                                strSqlValues = strSqlValues & Strings.Left(strSqlValues_4, Len(strSqlValues_4) - 2)
                                objTempEstatis.TABLE = strSqlValues
                                objRep_TempEstatis.Execute_2(objTempEstatis)
                            End If

                            MontaTabela = True


                        End If

                    Else
                        ' Reached only when the query returns no invoice at all. A run where every
                        ' invoice is filtered out still returns True.
                        System.Windows.Forms.MessageBox.Show("Não existem faturas no período selecionado!", "Informação", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        MontaTabela = False
                    End If

                ' Same steps as the NF branch, but reading NFTRANSICAO. Rows from both branches go
                ' to the same temporary tables through the same repositories, so the values and
                ' column order built here must stay identical to the NF branch.
                Case "NFTRANSICAO"

                    ' The NFTRANSICAO filter entity receives the same values from the same
                    ' controls as in the NF branch, so a new filter must be set in both branches.
                    objNotaFiscalTransicao_Fat_Complementar.FLGST = "C"
                    objNotaFiscalTransicao_Fat_Complementar.DATAINICIAL = dtmIni
                    objNotaFiscalTransicao_Fat_Complementar.DATAFINAL = dtmFim
                    objNotaFiscalTransicao_Fat_Complementar.MESANOINI = txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
                    objNotaFiscalTransicao_Fat_Complementar.MESANOFIM = txtAno.Text & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)

                    If chkRen863_2019.CheckState = System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscalTransicao_Fat_Complementar.REN863_2019 = True
                    Else
                        objNotaFiscalTransicao_Fat_Complementar.REN863_2019 = False
                    End If

                    If descricao <> "" Then
                        objNotaFiscalTransicao_Fat_Complementar.ROTA_QUATRO = "1"
                        objNotaFiscalTransicao_Fat_Complementar.CADERNO = 0
                        objNotaFiscalTransicao_Fat_Complementar.ROTAINI = CInt(Strings.Left(descricao, 2) + Strings.Right(VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex), 2))
                        objNotaFiscalTransicao_Fat_Complementar.ROTAFIM = CInt(Strings.Right(descricao, 2) + Strings.Right(VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex), 2))
                    Else
                        objNotaFiscalTransicao_Fat_Complementar.ROTA_QUATRO = "0"
                        objNotaFiscalTransicao_Fat_Complementar.CADERNO = 1
                        objNotaFiscalTransicao_Fat_Complementar.ROTAINI = Convert.ToInt32(VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex))
                        objNotaFiscalTransicao_Fat_Complementar.ROTAFIM = Convert.ToInt32(VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex))
                    End If

                    If Len(Trim(astrFiltro_Zona)) > 0 Then
                        objNotaFiscalTransicao_Fat_Complementar.ZONA = astrFiltro_Zona
                    Else
                        objNotaFiscalTransicao_Fat_Complementar.ZONA = ""
                    End If

                    If chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked And chkGrupoB.CheckState <> System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscalTransicao_Fat_Complementar.GRUPO = "A"
                    ElseIf chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked And chkGrupoA.CheckState <> System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscalTransicao_Fat_Complementar.GRUPO = "B"
                    Else
                        objNotaFiscalTransicao_Fat_Complementar.GRUPO = ""
                    End If
                    If chkSomenteMiicrogeradoras.CheckState = System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscalTransicao_Fat_Complementar.MICRO_GERACAO = 1
                        objNotaFiscalTransicao_Fat_Complementar.MICRO_GERACAO_DISTRIBUIDA = 1
                        If opbSomenteMGSefaz.Checked = True Then
                            objNotaFiscalTransicao_Fat_Complementar.MICRO_GERACAO_CONVENIO_SEFAZ = 1
                        ElseIf opbSomenteMGNaoSefaz.Checked = True Then
                            objNotaFiscalTransicao_Fat_Complementar.MICRO_GERACAO_CONVENIO_SEFAZ = 0
                        End If
                    Else
                        objNotaFiscalTransicao_Fat_Complementar.MICRO_GERACAO = 0
                        objNotaFiscalTransicao_Fat_Complementar.MICRO_GERACAO_DISTRIBUIDA = 0
                    End If

                    If opbRegiaoUrbano.Checked Then
                        objNotaFiscalTransicao_Fat_Complementar.REGIAO = "U"
                    ElseIf opbRegiaoRural.Checked Then
                        objNotaFiscalTransicao_Fat_Complementar.REGIAO = "R"
                    Else
                        objNotaFiscalTransicao_Fat_Complementar.REGIAO = ""
                    End If

                    If chkFatComplementar.CheckState = System.Windows.Forms.CheckState.Checked Then
                        objNotaFiscalTransicao_Fat_Complementar.FATURA_COMPLEMENTAR = 1
                    Else
                        objNotaFiscalTransicao_Fat_Complementar.FATURA_COMPLEMENTAR = 0
                    End If

                    ' The filter setup differs from the NF branch here only in the table name
                    ' passed.
                    objNotaFiscalTransicao_Fat_Complementar.FLGMEDFAT = MontaFiltroDataLeitura("NFTRANSICAO")

                    ' The result is walked in the same way, with each item typed as
                    ' entidadeNfTransicao.
                    objDados = objFiltroNfTransicao_Fat_Compl.SelectOthersTables(objNotaFiscalTransicao_Fat_Complementar)
                    ' Count is read through late binding. An empty result shows the same message
                    ' as the NF branch and returns False.
                    If objDados.Count > 0 Then

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, objDados.Count, "")
                        ' As in the NF branch, a False result from CriaTabelas writes nothing and
                        ' leaves MontaTabela False without a message.
                        If CriaTabelas(strSqlValues, strSqlValues_2, True, True, True) Then

                            strTarifaCodServ_Itens = ""
                            strSqlValues_4 = ""
                            sinQtde_Existe_A4 = 1
                            sinQtde_TarifaCodServ_Itens = 1

                            ' Each element is cast to entidadeNfTransicao. An element of another
                            ' type raises InvalidCastException and ends the run in the Catch.
                            For Each objNftLoop As entidadeNfTransicao In objDados
                                blnItens = True
                                ' If entidadeCONSUM is Nothing, reading MATRICULA throws a
                                ' NullReferenceException before IIf runs, and the run ends in the
                                ' Catch. The same holds in the NF branch.
                                intMatriculaMae = IIf(IsDBNull(objNftLoop.entidadeCONSUM.MATRICULA), 0, objNftLoop.entidadeCONSUM.MATRICULA)
                                strFlgSt = Trim(IIf(IsDBNull(objNftLoop.FLGST), "", objNftLoop.FLGST))
                                dtmDataSt = IIf(IsDBNull(objNftLoop.DATAST), "1900-01-01", objNftLoop.DATAST)
                                strMesAno = IIf(IsDBNull(objNftLoop.MESANO), "01/1900", objNftLoop.MESANO)

                                ' Same rule as in the NF branch: an invoice with FLGST "C" and
                                ' DATAST inside its own MESANO month is left out, and both ends of
                                ' the range are inclusive.
                                If strFlgSt = "C" Then
                                    If dtmDataSt >= CDate("01/" & strMesAno) And dtmDataSt <= CDate(UltimoDiaMes(CInt(Strings.Left(strMesAno, 2)), CInt(Strings.Right(strMesAno, 4))) & "/" & strMesAno) Then
                                        blnItens = False
                                    Else
                                        blnItens = True
                                    End If
                                End If
                                ' As in the NF branch, the partner choice replaces the result of
                                ' the status check when istrSocios is "1".
                                If istrSocios = "1" Then
                                    If cmbSocios.SelectedIndex = 1 Then
                                        blnItens = intMatriculaMae > 0
                                    ElseIf cmbSocios.SelectedIndex = 2 Then
                                        blnItens = intMatriculaMae = 0
                                    End If
                                End If

                                ' Only kept invoices get amounts, items and a row; skipped ones
                                ' reach only the progress update.
                                If blnItens Then
                                    strItensCampo = IIf(IsDBNull(objNftLoop.ITENSSERV), "", objNftLoop.ITENSSERV)
                                    strListaCodigos = EscapaTextoSql(IIf(IsDBNull(objNftLoop.CODCLAS), "0000", objNftLoop.CODCLAS))
                                    sinZona = IIf(IsDBNull(objNftLoop.ZONA), "000", objNftLoop.ZONA)
                                    sinLivro = IIf(IsDBNull(objNftLoop.LIVRO), "00", objNftLoop.LIVRO)
                                    lngConta = IIf(IsDBNull(objNftLoop.CONTA), "000000", objNftLoop.CONTA)
                                    sinUnidade = IIf(IsDBNull(objNftLoop.UNID_ID), 0, objNftLoop.UNID_ID)
                                    sinPonto = IIf(IsDBNull(objNftLoop.CONS_ID), 0, objNftLoop.CONS_ID)
                                    ' The tipo is the third and fourth characters of TA. A null TA
                                    ' uses "01B1", which gives "B1" and so a B tipo.
                                    strTipo = Mid(IIf(IsDBNull(objNftLoop.TA), "01B1", objNftLoop.TA), 3, 2)
                                    strNomeCliente = BuscaNome(sinPonto, sinUnidade, Strings.Left(strTipo, 1))
                                    sinLivreEspecial = IIf(IsDBNull(objNftLoop.LIVREESPECIAL), 0, objNftLoop.LIVREESPECIAL)
                                    sinLivreVerde = IIf(IsDBNull(objNftLoop.LIVRE_VERDE), 0, objNftLoop.LIVRE_VERDE)
                                    sinParcialCativo = IIf(IsDBNull(objNftLoop.PARCIALMENTE_CATIVO), 0, objNftLoop.PARCIALMENTE_CATIVO)
                                    strSocio = IIf(IsDBNull(objNftLoop.FASE), "M", objNftLoop.FASE)
                                    strFlgSt = Trim(IIf(IsDBNull(objNftLoop.FLGST), "", objNftLoop.FLGST))
                                    dtmDataSt = IIf(IsDBNull(objNftLoop.DATAST), "1900-01-01", objNftLoop.DATAST)
                                    strFlgMedFat = EscapaTextoSql(Trim(IIf(IsDBNull(objNftLoop.FLGMEDFAT), "", objNftLoop.FLGMEDFAT)))
                                    strNF_Devolvida = EscapaTextoSql(Trim(IIf(IsDBNull(objNftLoop.FATURA_FINAL), 0, objNftLoop.FATURA_FINAL)))
                                    sinTipo_Grupo_Tarifario = Trim(IIf(IsDBNull(objNftLoop.IRRIGACAO_AQUICULTURA), 0, objNftLoop.IRRIGACAO_AQUICULTURA))
                                    sinConvenioSefaz = CShort(IIf(IsDBNull(objNftLoop.MICRO_GERACAO_CONVENIO_SEFAZ), 0, objNftLoop.MICRO_GERACAO_CONVENIO_SEFAZ))
                                    sinLocalLeit = Trim(IIf(IsDBNull(objNftLoop.MICRO_GERACAO), 0, objNftLoop.MICRO_GERACAO))
                                    sinLocalLeitMisto = Trim(IIf(IsDBNull(objNftLoop.MICRO_GERACAO_DISTRIBUIDA), 0, objNftLoop.MICRO_GERACAO_DISTRIBUIDA))
                                    sinTarifaBranca = Trim(IIf(IsDBNull(objNftLoop.TARIFA_BRANCA), 0, objNftLoop.TARIFA_BRANCA))

                                    ' Same sign rule as in the NF branch: FLGST "C" with DATAST on
                                    ' or before dtmFim gives -1, and anything else gives +1. Every
                                    ' amount below is multiplied by it.
                                    If strFlgSt = "C" Then
                                        If dtmDataSt <= dtmFim Then
                                            sinValor_Positivo_Negativo = -1
                                        Else
                                            sinValor_Positivo_Negativo = 1
                                        End If
                                    Else
                                        sinValor_Positivo_Negativo = 1
                                    End If

                                    ' A null VALORTOT counts as 0, and the total is signed like
                                    ' every other amount.
                                    dblValorTotal = IIf(IsDBNull(objNftLoop.VALORTOT), 0, objNftLoop.VALORTOT) * sinValor_Positivo_Negativo

                                    ' B tipos keep one letter and the others keep two, and A4 is
                                    ' grouped with B in the tarifa column.
                                    strTarifaTipo = Strings.Left(strTipo, IIf(Strings.Left(strTipo, 1) = "B", 1, 2))
                                    If strTarifaTipo = "A4" Then strTarifaTipo = "B"

                                    If strTipo = "A4" Then iblnTar_A4 = True
                                    If strTipo = "AA" Then iblnTar_AA = True
                                    If strTipo = "AL" Then iblnTar_AL = True
                                    If strTipo = "AS" Then iblnTar_AS = True
                                    If strTipo = "AV" Then iblnTar_AV = True
                                    If strTipo = "AX" Then iblnTar_AX = True
                                    If Not iblnTar_B And Strings.Left(strTipo, 1) = "B" Then iblnTar_B = True

                                    ' This reset list mirrors the NF branch entry for entry. An
                                    ' amount added to the row needs a reset in both branches.
                                    dblFioB_TE1_vaz = 0
                                    dblFioB_TE1_Fora_ponta = 0
                                    dblAplicFioB_TE1 = 0
                                    dblAplicFioB_TE2 = 0
                                    dblFioB_TOTAL = 0
                                    dblMulta_Fio_B = 0
                                    dblFioB_Multa_Infracao = 0
                                    dblResidual = 0
                                    dblFioB_TU_Livre = 0
                                    dblRes_368_baixa_renda = 0
                                    dblFioB_TE2_vaz = 0
                                    dblFioB_TE2_Fora_ponta = 0
                                    dblAplicFioB_TE2 = 0
                                    dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio = 0
                                    dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio = 0
                                    dblFioB_MULTA_INFRA_KVA_TUSD_TE = 0
                                    dblRes_Desconto_Tarifario_Baixa_Renda = 0
                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                    dblFioB_TUSD_Tusd_Fio_B1_Intermediario_Vazio = 0
                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                    dblTUSD_Fio_B1_Midia_Tensao_TUSD = 0
                                    dblTUSD_Fio_B1_Intermediario_TUSD = 0
                                    dblTUSD_Fio_B1_Baixa_Tensao_TUSD = 0
                                    dblTUSD_Fio_B1_Midia_Tensao = 0
                                    dblTUSD_Fio_B1_Baixa_Tensao = 0
                                    dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = 0
                                    dblTUSD_Fio_B2_FP_VD_Baixa_Renda = 0
                                    dblValor_Tusd_Tarifa_Demanda_Usada_Cofins_Adiantado = 0
                                    dblTUSD_Tarifa_Energia_Aplicada = 0
                                    dblTUSD_Fio_B1_Midia_Tensao_Fora_Ponta = 0
                                    dblTUSD_Fio_B1_Baixa_Tensao_Fora_Ponta = 0
                                    dblTUSD_Fio_B1_PV_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B1_FP_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B2_PV_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B2_FP_Baixa_Tensao_SM = 0
                                    dblTUSD_Fio_B2_PV_Midia_Tensao_SM = 0
                                    dblTUSD_Fio_B2_FP_Midia_Tensao_SM = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = 0
                                    dblTUSD_Fio_B2_Midia_Tensao_Vazio = 0
                                    dblTUSD_Fio_B2_Intermediario_Vazio = 0
                                    dblTUSD_Fio_B2_Baixa_Tensao_Vazio = 0
                                    dblAplicTUSD_Fio_B2_Midia_Tensao = 0
                                    dblAplicTUSD_Fio_B2_Intermediario = 0
                                    dblAplicTUSD_Fio_B2_Baixa_Tensao = 0
                                    dblTUSD_Fio_B2_Midia_Tensao = 0
                                    dblTUSD_Fio_B2_Baixa_Tensao = 0
                                    dblFioB_TUSD_Tarifa_Demanda_PV_TE = 0
                                    dblFioB_TUSD_Tarifa_Demanda_FP_TE = 0
                                    dblTUSD_Fio_B1_Demanda_Ultrapassada = 0
                                    dblTUSD_Fio_B2_Demanda_Ultrapassada = 0
                                    dblTUSD_Fio_B3_PV_Midia_Tensao = 0
                                    dblTUSD_Fio_B3_FP_Midia_Tensao = 0
                                    dblTUSD_Fio_B3_PV_Baixa_Tensao = 0
                                    dblTUSD_Fio_B3_FP_Baixa_Tensao = 0
                                    dblTUSD_Fio_B2_FP_Baixa_Tensao = 0
                                    dblTUSD_Fio_B2_FP_Midia_Tensao = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = 0
                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA_Sefaz = 0
                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA_Sefaz = 0
                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = 0
                                    dblRes_779_FIO_B_PV_baixa_Tensao = 0
                                    dblRes_779_FIO_B_FP_baixa_Tensao = 0
                                    dblRes_779_FIO_B_PV_baixa_Tensao_KVA = 0
                                    dblRes_779_FIO_B_FP_baixa_Tensao_KVA = 0
                                    dblRes_779_FIO_B_PV_Midia_Tensao = 0
                                    dblRes_779_FIO_B_FP_Midia_Tensao = 0
                                    dblRes_779_FIO_B_PV_Midia_Tensao_KVA = 0
                                    dblRes_779_FIO_B_FP_Midia_Tensao_KVA = 0
                                    dblEnergiaBruta = 0
                                    dblMulta_FIO_B_KWH_ENERGIA_BRUTA = 0
                                    dblMulta_FIO_B_KVAR_ENERGIA_BRUTA = 0
                                    dblMulta_Fio_B_Demanda_Maxima_TE = 0
                                    dblMulta_Fio_B_Demanda_Maxima_TUSD = 0
                                    dblRessarcimento_Energia = 0
                                    dblRessarcimento_Energia_KWH_PP = 0
                                    dblRessarcimento_Energia_KWH_FP = 0
                                    dblFioB_TU1_Fora_ponta = 0
                                    dblFioB_TU1_vaz = 0
                                    dblFioB_TU2_Fora_ponta = 0
                                    dblFioB_TU2_vaz = 0
                                    dblTarifa_Nao_Menu = 0
                                    dblCusto_Transporte = 0
                                    dblTYUSD_FIOB = 0
                                    dblValor_Outros_Itens = 0
                                    dblConta_Energetica_Tarifa = 0
                                    dblValorTributos = 0
                                    dblMulta_Multa_Kvar = 0
                                    dblConsumo_F_Ponta_Sist_Isol_Tusd = 0
                                    dblConsumo_F_Ponta_Sist_Isol_TE = 0
                                    dblConsumo_Ponta_Sist_Isol_Tusd = 0
                                    dblConsumo_Ponta_Sist_Isol_TE = 0
                                    dblDemanda_Sist_Isol_Tusd = 0
                                    dblDemanda_Sist_Isol_TE = 0

                                    'Calculando o total de fio b
                                    'Baixa de Tensao
                                    dblFioB_TU1_Fora_ponta =
                                        (BuscaVlrItem(strItensCampo, "0302030001") + BuscaVlrItem(strItensCampo, "0302063001")) * sinValor_Positivo_Negativo
                                    'Rural
                                    dblFioB_TU1_Fora_ponta = dblFioB_TU1_Fora_ponta + (BuscaVlrItem(strItensCampo, "0302063035") * sinValor_Positivo_Negativo)
                                    'Baixa de Tensao
                                    dblFioB_TU1_vaz = BuscaVlrItem(strItensCampo, "0302030003") * sinValor_Positivo_Negativo
                                    'Media Tensao 
                                    dblFioB_TU2_Fora_ponta = BuscaVlrItem(strItensCampo, "0302020033") * sinValor_Positivo_Negativo
                                    ' TU values are read for every kept invoice before the tipo
                                    ' branches, as in the NF branch.
                                    dblFioB_TU2_vaz = BuscaVlrItem(strItensCampo, "302020034") * sinValor_Positivo_Negativo
                                    ' AS, A4 and every B tipo take this branch, and AA, AV, AL, AP
                                    ' and AX take the ElseIf. A tipo that is empty or one letter
                                    ' long takes neither.
                                    If strTipo = "AS" Or strTipo = "A4" Or Strings.Left(strTipo, 1) = "B" Then
                                        If Strings.Left(strTipo, 1) <> "B" Then
                                            dblFioB_TE1_vaz = BuscaVlrItem(strItensCampo, "0302010008") * sinValor_Positivo_Negativo
                                            dblFioB_TE1_Fora_ponta = BuscaVlrItem(strItensCampo, "0302010009") * sinValor_Positivo_Negativo
                                            dblAplicFioB_TE1 = BuscaVlrItem(strItensCampo, "0302110009") * sinValor_Positivo_Negativo
                                            dblFioB_TE2_vaz = BuscaVlrItem(strItensCampo, "0302020008") * sinValor_Positivo_Negativo
                                            dblFioB_TE2_Fora_ponta = BuscaVlrItem(strItensCampo, "0302020009") * sinValor_Positivo_Negativo
                                            dblAplicFioB_TE2 = BuscaVlrItem(strItensCampo, "0302120009") * sinValor_Positivo_Negativo
                                        Else
                                            ' For B tipos TE1 vazio sums four codes and takes the
                                            ' invoice sign once.
                                            dblFioB_TE1_vaz =
                                                (BuscaVlrItem(strItensCampo, "030201008") +
                                                BuscaVlrItem(strItensCampo, "030201018") +
                                                BuscaVlrItem(strItensCampo, "030201028") +
                                                BuscaVlrItem(strItensCampo, "030201038")
                                                ) * sinValor_Positivo_Negativo
                                            If sinTarifaBranca = 0 Then
                                                dblFioB_TE1_Fora_ponta = BuscaVlrItem(strItensCampo, "030201009") * sinValor_Positivo_Negativo
                                                dblAplicFioB_TE1 = BuscaVlrItem(strItensCampo, "030211009") * sinValor_Positivo_Negativo
                                            Else
                                                dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030201019") * sinValor_Positivo_Negativo
                                                dblFioB_TUSD_Tusd_Fio_B1_Intermediario_Vazio = BuscaVlrItem(strItensCampo, "030201029") * sinValor_Positivo_Negativo
                                                dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030201039") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B1_Midia_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110190") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B1_Intermediario_TUSD = BuscaVlrItem(strItensCampo, "0302110290") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B1_Baixa_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110390") * sinValor_Positivo_Negativo
                                            End If
                                            dblFioB_TOTAL = BuscaVlrItem(strItensCampo, "030301009") * sinValor_Positivo_Negativo
                                            dblMulta_Fio_B = BuscaVlrItem(strItensCampo, "030401009") * sinValor_Positivo_Negativo
                                            dblFioB_Multa_Infracao = BuscaVlrItem(strItensCampo, "030411009") * sinValor_Positivo_Negativo

                                            If sinLocalLeit = 1 Or sinLocalLeitMisto = 1 Then
                                                If sinConvenioSefaz = 0 Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302020992") * sinValor_Positivo_Negativo
                                                Else
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = BuscaVlrItem(strItensCampo, "0302020992") * sinValor_Positivo_Negativo
                                                End If
                                            End If

                                            ' TE2 vazio for B tipos also sums four codes. With
                                            ' tarifa branca, fora ponta and aplicação stay at 0
                                            ' and the split values are filled instead.
                                            dblFioB_TE2_vaz = (BuscaVlrItem(strItensCampo, "030202008") +
                                                BuscaVlrItem(strItensCampo, "030202018") +
                                                BuscaVlrItem(strItensCampo, "030202028") +
                                                BuscaVlrItem(strItensCampo, "030202038")) * sinValor_Positivo_Negativo
                                            If sinTarifaBranca = 0 Then
                                                dblFioB_TE2_Fora_ponta = BuscaVlrItem(strItensCampo, "030202009") * sinValor_Positivo_Negativo
                                                dblAplicFioB_TE2 = BuscaVlrItem(strItensCampo, "030212009") * sinValor_Positivo_Negativo
                                            Else
                                                dblTUSD_Fio_B2_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030202019") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Intermediario_Vazio = BuscaVlrItem(strItensCampo, "030202029") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "030202039") * sinValor_Positivo_Negativo
                                                dblAplicTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "030212019") * sinValor_Positivo_Negativo
                                                dblAplicTUSD_Fio_B2_Intermediario = BuscaVlrItem(strItensCampo, "030212029") * sinValor_Positivo_Negativo
                                                dblAplicTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "030212039") * sinValor_Positivo_Negativo
                                            End If

                                            ' The two KVAR fines and the infraction fine feed the
                                            ' KVA fallback just below and, when the row is
                                            ' written, decide which values fill two columns.
                                            dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio = BuscaVlrItem(strItensCampo, "030302009") * sinValor_Positivo_Negativo
                                            dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio = BuscaVlrItem(strItensCampo, "030402009") * sinValor_Positivo_Negativo
                                            dblFioB_MULTA_INFRA_KVA_TUSD_TE = BuscaVlrItem(strItensCampo, "030412009") * sinValor_Positivo_Negativo

                                            If sinLocalLeit = 1 Or sinLocalLeitMisto = 1 Then
                                                If sinConvenioSefaz = 0 Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = BuscaVlrItem(strItensCampo, "0302020994") * sinValor_Positivo_Negativo
                                                Else
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz = 0
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = BuscaVlrItem(strItensCampo, "0302020994") * sinValor_Positivo_Negativo
                                                End If
                                            End If

                                            ' Same KVA fallback as in the NF branch. It applies
                                            ' only when no value was read and the KVAR fines add
                                            ' up to more than zero. For example, TE2 fora ponta
                                            ' 100, fines 30, aplicação 15 and infraction 5 give
                                            ' 80.
                                            If sinConvenioSefaz = 0 Then
                                                If dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = 0 Then
                                                    If dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio > 0 Then
                                                        dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = (dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio)) * sinValor_Positivo_Negativo
                                                        If dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio) > 0 Then
                                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA + (dblAplicFioB_TE2 - dblFioB_MULTA_INFRA_KVA_TUSD_TE)
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                If dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = 0 Then
                                                    If dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio > 0 Then
                                                        dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = (dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio)) * sinValor_Positivo_Negativo
                                                        If dblFioB_TE2_Fora_ponta - (dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio) > 0 Then
                                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz + (dblAplicFioB_TE2 - dblFioB_MULTA_INFRA_KVA_TUSD_TE)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' Read for AS, A4 and every B tipo, after whichever inner
                                        ' branch ran.
                                        dblResidual = BuscaVlrItem(strItensCampo, "0302010016") * sinValor_Positivo_Negativo
                                        dblRes_368_baixa_renda = BuscaVlrItem(strItensCampo, "0302010017") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010018") * sinValor_Positivo_Negativo
                                        dblRes_Desconto_Tarifario_Baixa_Renda = BuscaVlrItem(strItensCampo, "0302020015") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020018") * sinValor_Positivo_Negativo
                                        'ContaGrafica
                                        dblConsumo_F_Ponta_Sist_Isol_Tusd = BuscaVlrItem(strItensCampo, "0302020012") * sinValor_Positivo_Negativo
                                        dblConsumo_F_Ponta_Sist_Isol_TE = BuscaVlrItem(strItensCampo, "0302020031") * sinValor_Positivo_Negativo

                                    ElseIf strTipo = "AA" Or strTipo = "AV" Or strTipo = "AL" Or strTipo = "AP" Or strTipo = "AX" Then
                                        ' Group A branch. As in the NF branch, zeroing these
                                        ' values here makes each vazio block below run for every
                                        ' tipo.
                                        dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                        dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                        dblTUSD_Fio_B1_Midia_Tensao = 0
                                        dblTUSD_Fio_B1_Baixa_Tensao = 0
                                        dblAplicFioB_TU1 = 0
                                        dblAplicFioB_TU2 = 0

                                        ' The values used in advance go to the plain or the _Sefaz
                                        ' variables, and only that set is netted below.
                                        If sinConvenioSefaz = 0 Then
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302012010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302012011") * sinValor_Positivo_Negativo
                                        Else
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = BuscaVlrItem(strItensCampo, "0302012010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = BuscaVlrItem(strItensCampo, "0302012011") * sinValor_Positivo_Negativo
                                        End If

                                        ' Both values are read unsigned, made non-negative and
                                        ' then given the invoice sign, as in the NF branch.
                                        dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = BuscaVlrItem(strItensCampo, "0302010041")
                                        dblTUSD_Fio_B2_FP_VD_Baixa_Renda = BuscaVlrItem(strItensCampo, "0302010042")
                                        If dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda < 0 Then dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda * -1
                                        If dblTUSD_Fio_B2_FP_VD_Baixa_Renda < 0 Then dblTUSD_Fio_B2_FP_VD_Baixa_Renda = dblTUSD_Fio_B2_FP_VD_Baixa_Renda * -1
                                        dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda = dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_VD_Baixa_Renda = dblTUSD_Fio_B2_FP_VD_Baixa_Renda * sinValor_Positivo_Negativo

                                        dblValor_Tusd_Tarifa_Demanda_Usada_Cofins_Adiantado = BuscaVlrItem(strItensCampo, "0302010043") * sinValor_Positivo_Negativo
                                        dblTUSD_Tarifa_Energia_Aplicada = BuscaVlrItem(strItensCampo, "0302010044") * sinValor_Positivo_Negativo

                                        ' The value used in advance is netted against the vazio
                                        ' value, and neither goes below zero by this step. Vazio
                                        ' 50 against 80 used leaves 50 used and vazio 0.
                                        If dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0 Then
                                            dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302010010") * sinValor_Positivo_Negativo
                                            'Cofins Adiantado
                                            If sinConvenioSefaz = 0 Then
                                                If dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio <= dblValor_Tusd_MD505_Usado_Cofins_Adiantado Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblValor_Tusd_MD505_Usado_Cofins_Adiantado
                                                End If
                                            Else
                                                If dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio <= dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz Then
                                                    dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz
                                                End If
                                            End If

                                            dblTUSD_Fio_B1_Midia_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110010") * sinValor_Positivo_Negativo
                                            If dblTUSD_Fio_B1_Midia_Tensao_TUSD > 0 Then
                                                If dblTUSD_Fio_B1_Midia_Tensao_TUSD <= dblAplicFioB_TU1 Then
                                                    dblTUSD_Fio_B1_Midia_Tensao_TUSD = 0
                                                Else
                                                    dblTUSD_Fio_B1_Midia_Tensao_TUSD = dblTUSD_Fio_B1_Midia_Tensao_TUSD - dblAplicFioB_TU1
                                                End If
                                            End If

                                            ' AL moves part of the média tensão vazio value to
                                            ' dblTUSD_Fio_B1_Midia_Tensao, and the code used
                                            ' depends on partial captivity.
                                            If strTipo = "AL" Then
                                                If sinParcialCativo = 1 Then
                                                    dblTUSD_Fio_B1_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302010060") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblTUSD_Fio_B1_Midia_Tensao
                                                Else
                                                    dblTUSD_Fio_B1_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302010010") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio - dblTUSD_Fio_B1_Midia_Tensao
                                                    If dblTUSD_Fio_B1_Midia_Tensao_TUSD >= 0 Then
                                                        dblTUSD_Fio_B1_Midia_Tensao_TUSD = 0
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' Same netting for baixa tensão, against the ICMS encargo
                                        ' value used in advance.
                                        If dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0 Then
                                            dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302010011") * sinValor_Positivo_Negativo
                                            'Cofins Adiantado
                                            If sinConvenioSefaz = 0 Then
                                                If dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio <= dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado Then
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado
                                                End If
                                            Else
                                                If dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio <= dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz Then
                                                    dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = 0
                                                Else
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz
                                                End If
                                            End If

                                            dblTUSD_Fio_B1_Baixa_Tensao_TUSD = BuscaVlrItem(strItensCampo, "0302110011") * sinValor_Positivo_Negativo
                                            If dblTUSD_Fio_B1_Baixa_Tensao_TUSD > 0 Then
                                                If dblTUSD_Fio_B1_Baixa_Tensao_TUSD <= dblAplicFioB_TU2 Then
                                                    dblTUSD_Fio_B1_Baixa_Tensao_TUSD = 0
                                                Else
                                                    dblTUSD_Fio_B1_Baixa_Tensao_TUSD = dblTUSD_Fio_B1_Baixa_Tensao_TUSD - dblAplicFioB_TU2
                                                End If
                                            End If


                                            ' AL does the same for baixa tensão with its own
                                            ' codes.
                                            If strTipo = "AL" Then
                                                If sinParcialCativo = 1 Then
                                                    dblTUSD_Fio_B1_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302010061") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblTUSD_Fio_B1_Baixa_Tensao
                                                Else
                                                    dblTUSD_Fio_B1_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302010011") * sinValor_Positivo_Negativo
                                                    dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio = dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio - dblTUSD_Fio_B1_Baixa_Tensao
                                                    If dblTUSD_Fio_B1_Baixa_Tensao_TUSD >= 0 Then
                                                        dblTUSD_Fio_B1_Baixa_Tensao_TUSD = 0
                                                    End If
                                                End If
                                            End If

                                        End If
                                        'TotalFioB
                                        dblFioB_TE1_vaz = dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio + dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio

                                        'Cofins Adiantado
                                        If sinConvenioSefaz = 0 Then
                                            ' The KVA values used in advance go to the plain or
                                            ' _Sefaz columns by the convênio flag. Only the plain
                                            ' ones also feed the combined KVA column.
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA = BuscaVlrItem(strItensCampo, "0302022010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA = BuscaVlrItem(strItensCampo, "0302022011") * sinValor_Positivo_Negativo
                                        Else
                                            dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA_Sefaz = BuscaVlrItem(strItensCampo, "0302022010") * sinValor_Positivo_Negativo
                                            dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz = BuscaVlrItem(strItensCampo, "0302022011") * sinValor_Positivo_Negativo
                                        End If

                                        ' Group A residual adds two codes, as in the NF branch.
                                        dblResidual = BuscaVlrItem(strItensCampo, "0302010020") * sinValor_Positivo_Negativo
                                        dblResidual = dblResidual + BuscaVlrItem(strItensCampo, "0302010024") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B1_PV_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010021") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B1_FP_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010025") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_PV_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010121") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Baixa_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010123") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_PV_Midia_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010022") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao_SM = BuscaVlrItem(strItensCampo, "0302010026") * sinValor_Positivo_Negativo

                                        ' Zeroed before being read, as in the NF branch, so the AL
                                        ' step below starts from fresh values.
                                        dblTUSD_Fio_B2_Midia_Tensao_Vazio = 0
                                        dblTUSD_Fio_B2_Baixa_Tensao_Vazio = 0
                                        dblTUSD_Fio_B2_Midia_Tensao = 0
                                        dblTUSD_Fio_B2_Baixa_Tensao = 0

                                        dblAV_RB = BuscaVlrItem(strItensCampo, "01AV011101")
                                        dblAV_RR = BuscaVlrItem(strItensCampo, "01AV011102")
                                        dblAV_TE = BuscaVlrItem(strItensCampo, "01AV011105")
                                        dblAV_TN = BuscaVlrItem(strItensCampo, "01AV011106")

                                        dblTUSD_Fio_B2_Midia_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302020010") * sinValor_Positivo_Negativo
                                        dblAplicTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302120010") * sinValor_Positivo_Negativo

                                        ' AL that is not partially captive moves the whole média
                                        ' tensão vazio code to dblTUSD_Fio_B2_Midia_Tensao and
                                        ' keeps aplicação only when negative.
                                        If strTipo = "AL" Then
                                            If sinParcialCativo = 1 Then
                                                dblTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020060") * sinValor_Positivo_Negativo
                                            Else
                                                ' AL that is not partially captive: the whole amount
                                                ' of this code moves from the vazio column to the B2
                                                ' média tensão column.
                                                dblTUSD_Fio_B2_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020010") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Midia_Tensao_Vazio = dblTUSD_Fio_B2_Midia_Tensao_Vazio - dblTUSD_Fio_B2_Midia_Tensao

                                                If dblAplicTUSD_Fio_B2_Midia_Tensao >= 0 Then
                                                    dblAplicTUSD_Fio_B2_Midia_Tensao = 0
                                                End If
                                            End If
                                        End If

                                        dblTUSD_Fio_B2_Baixa_Tensao_Vazio = BuscaVlrItem(strItensCampo, "0302020011") * sinValor_Positivo_Negativo
                                        dblAplicTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302120011") * sinValor_Positivo_Negativo

                                        ' Same AL handling for baixa tensão, with the baixa tensão
                                        ' codes.
                                        If strTipo = "AL" Then
                                            If sinParcialCativo = 1 Then
                                                dblTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020061") * sinValor_Positivo_Negativo
                                            Else
                                                dblTUSD_Fio_B2_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020011") * sinValor_Positivo_Negativo
                                                dblTUSD_Fio_B2_Baixa_Tensao_Vazio = dblTUSD_Fio_B2_Baixa_Tensao_Vazio - dblTUSD_Fio_B2_Baixa_Tensao

                                                If dblAplicTUSD_Fio_B2_Baixa_Tensao >= 0 Then
                                                    dblAplicTUSD_Fio_B2_Baixa_Tensao = 0
                                                End If
                                            End If
                                        End If

                                        ' Demand values for group A; AV adds a second code into
                                        ' fora ponta below.
                                        dblFioB_TUSD_Tarifa_Demanda_PV_TE = BuscaVlrItem(strItensCampo, "0302020041") * sinValor_Positivo_Negativo
                                        dblFioB_TUSD_Tarifa_Demanda_FP_TE = BuscaVlrItem(strItensCampo, "0302020042") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B1_Demanda_Ultrapassada = BuscaVlrItem(strItensCampo, "0302020043") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_Demanda_Ultrapassada = BuscaVlrItem(strItensCampo, "0302020044") * sinValor_Positivo_Negativo

                                        If strTipo = "AV" Then
                                            dblFioB_TUSD_Tarifa_Demanda_FP_TE = dblFioB_TUSD_Tarifa_Demanda_FP_TE + (BuscaVlrItem(strItensCampo, "0302060023") * sinValor_Positivo_Negativo)
                                        End If

                                        ' Added up after the AL moves, so it leaves out what AL
                                        ' that is not partially captive moved to the B2 columns.
                                        dblFioB_TE2_vaz = dblTUSD_Fio_B2_Midia_Tensao_Vazio + dblTUSD_Fio_B2_Baixa_Tensao_Vazio

                                        ' B3 values; AL adds extra codes to the two média tensão
                                        ' ones and reads the eight Res 779 values.
                                        dblTUSD_Fio_B3_PV_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020021") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B3_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020023") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B3_PV_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020121") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B3_FP_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020123") * sinValor_Positivo_Negativo

                                        If strTipo = "AL" Then
                                            dblTUSD_Fio_B3_PV_Midia_Tensao = dblTUSD_Fio_B3_PV_Midia_Tensao + (BuscaVlrItem(strItensCampo, "0302060021") * sinValor_Positivo_Negativo)
                                            dblTUSD_Fio_B3_FP_Midia_Tensao = dblTUSD_Fio_B3_FP_Midia_Tensao + (BuscaVlrItem(strItensCampo, "0302060025") * sinValor_Positivo_Negativo)

                                            dblRes_779_FIO_B_PV_baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020051") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020052") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_PV_baixa_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020053") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_baixa_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020054") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_PV_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020055") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020056") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_PV_Midia_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020057") * sinValor_Positivo_Negativo
                                            dblRes_779_FIO_B_FP_Midia_Tensao_KVA = BuscaVlrItem(strItensCampo, "0302020058") * sinValor_Positivo_Negativo
                                        End If

                                        ' Group A uses its own code for fio B2 FP média tensão,
                                        ' different from the AS, A4 and B branch.
                                        dblTUSD_Fio_B2_FP_Baixa_Tensao = BuscaVlrItem(strItensCampo, "0302020022") * sinValor_Positivo_Negativo
                                        dblTUSD_Fio_B2_FP_Midia_Tensao = BuscaVlrItem(strItensCampo, "0302020026") * sinValor_Positivo_Negativo

                                        ' The isolated-system ponta and demand values are set only
                                        ' in group A.
                                        dblConsumo_Ponta_Sist_Isol_Tusd = BuscaVlrItem(strItensCampo, "0302020013") * sinValor_Positivo_Negativo
                                        dblConsumo_Ponta_Sist_Isol_TE = BuscaVlrItem(strItensCampo, "0302020014") * sinValor_Positivo_Negativo
                                        dblDemanda_Sist_Isol_Tusd = BuscaVlrItem(strItensCampo, "0302020027") * sinValor_Positivo_Negativo
                                        dblDemanda_Sist_Isol_TE = BuscaVlrItem(strItensCampo, "0302020028") * sinValor_Positivo_Negativo

                                    End If


                                    ' From here to the item walk, every kept invoice is handled
                                    ' the same way whatever its tipo.
                                    dblEnergiaBruta = BuscaVlrItem(strItensCampo, "0301000003") * sinValor_Positivo_Negativo
                                    dblMulta_FIO_B_KWH_ENERGIA_BRUTA = (BuscaVlrItem(strItensCampo, "0302030009") + BuscaVlrItem(strItensCampo, "0302062009")) * sinValor_Positivo_Negativo
                                    dblMulta_FIO_B_KVAR_ENERGIA_BRUTA = BuscaVlrItem(strItensCampo, "0302030010") * sinValor_Positivo_Negativo
                                    dblMulta_Fio_B_Demanda_Maxima_TE = (BuscaVlrItem(strItensCampo, "0302020029") + BuscaVlrItem(strItensCampo, "0302062029")) * sinValor_Positivo_Negativo
                                    dblMulta_Fio_B_Demanda_Maxima_TUSD = (BuscaVlrItem(strItensCampo, "0302020030") + BuscaVlrItem(strItensCampo, "0302062030")) * sinValor_Positivo_Negativo
                                    dblRessarcimento_Energia = (BuscaVlrItem(strItensCampo, "0602020001") * sinValor_Positivo_Negativo) + (BuscaVlrItem(strItensCampo, "0604020001") * sinValor_Positivo_Negativo)
                                    dblRessarcimento_Energia_KWH_PP = (BuscaVlrItem(strItensCampo, "0602020002") * sinValor_Positivo_Negativo) + (BuscaVlrItem(strItensCampo, "0604020002") * sinValor_Positivo_Negativo)
                                    dblRessarcimento_Energia_KWH_FP = (BuscaVlrItem(strItensCampo, "0602020003") * sinValor_Positivo_Negativo) + (BuscaVlrItem(strItensCampo, "0604020003") * sinValor_Positivo_Negativo)

                                    dblTarifa_Nao_Menu = BuscaVlrItem(strItensCampo, "0302030012") * sinValor_Positivo_Negativo
                                    dblCusto_Transporte = BuscaVlrItem(strItensCampo, "0302990041") * sinValor_Positivo_Negativo
                                    dblConta_Energetica_Tarifa = BuscaVlrItem(strItensCampo, "0302050002") * sinValor_Positivo_Negativo
                                    dblValorTributos = (BuscaVlrItem(strItensCampo, "0302070002") + BuscaVlrItem(strItensCampo, "0302070005")) * sinValor_Positivo_Negativo 'NOTA TECNICA Nº 0112/2021-SRM/ANEEL
                                    dblMulta_Multa_Kvar = BuscaVlrItem(strItensCampo, "0302020032") * sinValor_Positivo_Negativo
                                    dblFioB_TU_Sem_Multa = 0
                                    ' As in the NF branch, each TU1 part counts toward
                                    ' dblFioB_TU_Sem_Multa only when the matching fine is zero.
                                    If dblMulta_FIO_B_KWH_ENERGIA_BRUTA = 0 Then dblFioB_TU_Sem_Multa = dblFioB_TU1_Fora_ponta

                                    If dblMulta_FIO_B_KVAR_ENERGIA_BRUTA = 0 Then dblFioB_TU_Sem_Multa = dblFioB_TU_Sem_Multa + dblFioB_TU1_vaz

                                    ' Only AL fills the livre column.
                                    If strTipo = "AL" Then dblFioB_TU_Livre = BuscaVlrItem(strItensCampo, "0302030030") * sinValor_Positivo_Negativo

                                    ' Zeroed right before the item walk that adds into them.
                                    dblVALOR_ADICIONAL_BANDEIRA_VERMELHA = 0
                                    dblVALOR_ADICIONAL_BANDEIRA_AMARELA = 0
                                    dblEncargo_Irrigante = 0
                                    dblDesconto_Tarifa_Social_Baixa_Renda = 0
                                    dblOutros_Encargos_Servicos = 0
                                    dblValor_Parcelamento = 0
                                    dblTYUSD_FIOB = 0

                                    ' tamanho is the trimmed length, so an empty or all-blank item
                                    ' text skips the walk.
                                    Dim tamanho As Long = Len(Trim(strItensCampo))
                                    ' IndCodServ is not declared in this method and must start at
                                    ' 1 for each invoice.
                                    IndCodServ = 1
                                    While IndCodServ <= tamanho
                                        ' CodServ and VlrCodServ are read right after this call.
                                        BuscaCodItem(IndCodServ, strItensCampo)

                                        ' Val reads only a period as the decimal point, while
                                        ' IsNumeric follows the current culture, as in the NF
                                        ' branch.
                                        If IsNumeric(VlrCodServ) Then
                                            dblVlr_Verifica = Val(VlrCodServ)
                                        Else
                                            dblVlr_Verifica = 0
                                        End If
                                        ' The item's magnitude is taken and then the invoice's
                                        ' sign is applied, so the item's own sign is lost.
                                        If dblVlr_Verifica < 0 Then dblVlr_Verifica = dblVlr_Verifica * -1
                                        ' Each item starts unlisted, and only a match below lists
                                        ' it.
                                        blnListaTarifaCodServ_Itens = False
                                        If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then
                                            dblVALOR_ADICIONAL_BANDEIRA_AMARELA = dblVALOR_ADICIONAL_BANDEIRA_AMARELA + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If
                                        ' The three excluded codes must stay identical to those
                                        ' summed into dblTYUSD_FIOB just below.
                                        If Mid(CodServ, 1, 4) = "9080" And Not (Mid(CodServ, 1, 10) = "9080000061" Or Mid(CodServ, 1, 10) = "9080000066" Or Mid(CodServ, 1, 10) = "9080000067") Then
                                            dblVALOR_ADICIONAL_BANDEIRA_VERMELHA = dblVALOR_ADICIONAL_BANDEIRA_VERMELHA + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        If (Mid(CodServ, 1, 10) = "9080000061" Or Mid(CodServ, 1, 10) = "9080000066" Or Mid(CodServ, 1, 10) = "9080000067") Then
                                            dblTYUSD_FIOB = dblTYUSD_FIOB + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' Every code beginning with 9030 adds to the irrigante
                                        ' total.
                                        If Mid(CodServ, 1, 4) = "9030" Then
                                            dblEncargo_Irrigante = dblEncargo_Irrigante + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' This code is listed without adding to any total here;
                                        ' its value reaches dblMulta_Multa_Kvar through
                                        ' BuscaVlrItem.
                                        If Mid(CodServ, 1, 10) = "0302020032" Then
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' This code and every 9090 code share the desconto total.
                                        If Mid(CodServ, 1, 10) = "9070000088" Then
                                            dblDesconto_Tarifa_Social_Baixa_Renda = dblDesconto_Tarifa_Social_Baixa_Renda + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        If Mid(CodServ, 1, 4) = "9090" Then
                                            dblDesconto_Tarifa_Social_Baixa_Renda = dblDesconto_Tarifa_Social_Baixa_Renda + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' This exclusion list must equal the eight codes summed
                                        ' into dblValor_Parcelamento plus 9070000088, so that each
                                        ' 9070 code is counted in exactly one total.
                                        If Mid(CodServ, 1, 4) = "9070" And
                                            Mid(CodServ, 1, 10) <> "9070000088" And
                                            Mid(CodServ, 1, 10) <> "9070000008" And
                                            Mid(CodServ, 1, 10) <> "9070000009" And
                                            Mid(CodServ, 1, 10) <> "9070000002" And
                                            Mid(CodServ, 1, 10) <> "9070000094" And
                                            Mid(CodServ, 1, 10) <> "9070000095" And
                                            Mid(CodServ, 1, 10) <> "9070000001" And
                                            Mid(CodServ, 1, 10) <> "9070000003" And
                                            Mid(CodServ, 1, 10) <> "9070000062" Then

                                            dblOutros_Encargos_Servicos = dblOutros_Encargos_Servicos + (dblVlr_Verifica * sinValor_Positivo_Negativo)
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' The eight parcelamento codes, compared on their first
                                        ' ten characters.
                                        If Mid(CodServ, 1, 10) = "9070000008" Or
                                            Mid(CodServ, 1, 10) = "9070000009" Or
                                            Mid(CodServ, 1, 10) = "9070000002" Or
                                            Mid(CodServ, 1, 10) = "9070000094" Or
                                            Mid(CodServ, 1, 10) = "9070000095" Or
                                            Mid(CodServ, 1, 10) = "9070000001" Or
                                            Mid(CodServ, 1, 10) = "9070000003" Or
                                            Mid(CodServ, 1, 10) = "9070000062" Then

                                            dblValor_Parcelamento = (dblValor_Parcelamento + (dblVlr_Verifica * sinValor_Positivo_Negativo))
                                            blnListaTarifaCodServ_Itens = True
                                        End If

                                        ' Same item row layout as in the NF branch. The value is
                                        ' the only unquoted field, with a period as the decimal
                                        ' separator.
                                        If blnListaTarifaCodServ_Itens Then
                                            'TAriFa
                                            strTarifaCodServ_Itens = strTarifaCodServ_Itens & "('" & EscapaTextoSql(CodServ) & "','" & EscapaTextoSql(codTodescri(CodServ)) & "'," & Replace(CStr(dblVlr_Verifica * sinValor_Positivo_Negativo), ",", ".") & ",'" & EscapaTextoSql(sinZona) & "','" & EscapaTextoSql(Strings.Left(strTipo, 1)) & "'), "

                                            'contador de qde
                                            sinQtde_TarifaCodServ_Itens = sinQtde_TarifaCodServ_Itens + 1

                                            ' Item rows are sent 300 at a time, independently of
                                            ' invoice rows, and the buffer is reset only when
                                            ' CriaTabelas returns True.
                                            If sinQtde_TarifaCodServ_Itens > 300 Then
                                                ' Len - 2 drops the ", " after the last item row
                                                ' before the send.
                                                strSqlValues_2 = strSqlValues_2 & Strings.Left(strTarifaCodServ_Itens, Len(strTarifaCodServ_Itens) - 2)
                                                objTempEstatisItens.TABLE = strSqlValues_2
                                                objRep_TempEstatisItens.Execute_2(objTempEstatisItens)

                                                strSqlValues_2 = ""

                                                If CriaTabelas(strSqlValues, strSqlValues_2, True, False, True) Then
                                                    strTarifaCodServ_Itens = ""
                                                    sinQtde_TarifaCodServ_Itens = 1
                                                End If
                                            End If
                                        End If

                                        ' Moves the walk to the next position in the item text.
                                        IndCodServ = IndCodServ + 1
                                    End While

                                    ' The column order must match the NF branch, since both fill
                                    ' the same temporary table.
                                    strSqlValues_4 = strSqlValues_4 & "('" & strListaCodigos & "', "
                                    ' Same column order as the NF branch. The numeric values below
                                    ' go in quoted, with a period as the decimal separator.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE1_vaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE1_Fora_ponta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicFioB_TE1), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblResidual), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_368_baixa_renda), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE2_vaz), ",", ".") & "', "

                                    ' The same two positions hold either the fine sum and the
                                    ' infraction fine, or TE2 fora ponta and aplicação, as in the
                                    ' NF branch.
                                    If dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio > 0 Then
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B1_F_Vazio + dblMulta_Fio_B_KVAR_TUSD_TE_Fio_B2_F_Vazio), ",", ".") & "', "
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_MULTA_INFRA_KVA_TUSD_TE), ",", ".") & "', "
                                    Else
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TE2_Fora_ponta), ",", ".") & "', "
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicFioB_TE2), ",", ".") & "', "
                                    End If

                                    ' Filled only in the AS, A4 and B branch.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_Desconto_Tarifario_Baixa_Renda), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_F_Ponta_Sist_Isol_Tusd), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_F_Ponta_Sist_Isol_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tusd_Fio_B1_Midia_Tensao_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tusd_Fio_B1_Intermediario_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tusd_Fio_B1_Baixa_Tensao_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Midia_Tensao_TUSD), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Intermediario_TUSD), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Baixa_Tensao_TUSD), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Baixa_Tensao), ",", ".") & "', "
                                    ' These four values come only from group A.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargo_RGR_Encargo_Usada_Cofins_Adiantado_Baixa_Renda), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_VD_Baixa_Renda), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Tarifa_Demanda_Usada_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Tarifa_Energia_Aplicada), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Midia_Tensao_Fora_Ponta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Baixa_Tensao_Fora_Ponta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_PV_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_FP_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_PV_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Baixa_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_PV_Midia_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Midia_Tensao_SM), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Midia_Tensao_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Intermediario_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Baixa_Tensao_Vazio), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicTUSD_Fio_B2_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicTUSD_Fio_B2_Intermediario), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblAplicTUSD_Fio_B2_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tarifa_Demanda_PV_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TUSD_Tarifa_Demanda_FP_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B1_Demanda_Ultrapassada), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_Demanda_Ultrapassada), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_PV_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_FP_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_PV_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B3_FP_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTUSD_Fio_B2_FP_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_baixa_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_baixa_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_baixa_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_Midia_Tensao), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_PV_Midia_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRes_779_FIO_B_FP_Midia_Tensao_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_Ponta_Sist_Isol_Tusd), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConsumo_Ponta_Sist_Isol_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblDemanda_Sist_Isol_Tusd), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblDemanda_Sist_Isol_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA_Sefaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblEnergiaBruta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblCusto_Transporte), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTYUSD_FIOB), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_FIO_B_KWH_ENERGIA_BRUTA + dblMulta_FIO_B_KVAR_ENERGIA_BRUTA), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Fio_B_Demanda_Maxima_TE), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Fio_B_Demanda_Maxima_TUSD), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRessarcimento_Energia), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRessarcimento_Energia_KWH_PP), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblRessarcimento_Energia_KWH_FP), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU1_Fora_ponta + dblFioB_TU1_vaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU2_Fora_ponta), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU2_vaz), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblTarifa_Nao_Menu), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU_Sem_Multa), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblFioB_TU_Livre), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValor_Outros_Itens), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblConta_Energetica_Tarifa), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblValorTributos), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(CStr(dblMulta_Multa_Kvar), ",", ".") & "', "
                                    ' Str writes a period and puts a leading blank before
                                    ' non-negative values, which Trim removes.
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblValorTotal)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblVALOR_ADICIONAL_BANDEIRA_AMARELA)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblVALOR_ADICIONAL_BANDEIRA_VERMELHA)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblEncargo_Irrigante)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblOutros_Encargos_Servicos)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblValor_Parcelamento)), ",", ".") & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblDesconto_Tarifa_Social_Baixa_Renda)), ",", ".") & "', "
                                    ' Both were escaped when read and are written as they are.
                                    strSqlValues_4 = strSqlValues_4 & "'" & strFlgMedFat & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & strNF_Devolvida & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinTipo_Grupo_Tarifario) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinLocalLeit) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinLocalLeitMisto) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinConvenioSefaz) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(sinTarifaBranca) & "', "

                                    ' Convênio SEFAZ invoices get "0" in the combined KVA column,
                                    ' and their values appear only in the _Sefaz columns.
                                    If sinConvenioSefaz = 0 Then
                                        strSqlValues_4 = strSqlValues_4 & "'" & Replace(Trim(Str(dblValor_Tusd_MD505_Usado_Cofins_Adiantado_KVA + dblValor_Encargos_MD505_Usado_Cofins_Adiantado_KVA + dblValor_Tusd_Icms_Encargo_Usado_Cofins_Adiantado_KVA)), ",", ".") & "', "
                                    Else
                                        strSqlValues_4 = strSqlValues_4 & "'0',"
                                    End If
                                    ' FLGST and FASE follow, each escaped.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strFlgSt) & "', "
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strSocio) & "', "

                                    ' strTipo is rewritten only after all the uses above that need
                                    ' the two-letter tipo.
                                    strTipo = IIf(Strings.Left(strTipo, 1) = "A", strTipo, Strings.Left(strTipo, 1))
                                    If strTipo = "AL" Then
                                        strTipo = strTipo & IIf(sinParcialCativo = 1, "P", "")
                                        strTipo = strTipo & IIf(sinLivreVerde = 1, "V", "A")

                                    End If
                                    ' The rewritten tipo: both letters for group A, the first
                                    ' letter otherwise, with the AL suffixes.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strTipo) & "',"

                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(sinZona) & "','" & EscapaTextoSql(sinLivro) & "','" & EscapaTextoSql(lngConta) & "','" & EscapaTextoSql(strNomeCliente) & "',"

                                    ' The tarifa column gets the same AL suffixes; A4 was mapped
                                    ' to B earlier.
                                    If strTarifaTipo = "AL" Then
                                        strTarifaTipo = strTarifaTipo & IIf(sinParcialCativo = 1, "P", "")
                                        strTarifaTipo = strTarifaTipo & IIf(sinLivreVerde = 1, "V", "A")
                                    End If
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strTarifaTipo) & "',"

                                    ' Codes 1 to 4 for the four AL variants, 0 otherwise.
                                    If strTarifaTipo = "ALA" Then
                                        intCodLiv_Tarifa = 1
                                    ElseIf strTarifaTipo = "ALPA" Then
                                        intCodLiv_Tarifa = 2
                                    ElseIf strTarifaTipo = "ALV" Then
                                        intCodLiv_Tarifa = 3
                                    ElseIf strTarifaTipo = "ALPV" Then
                                        intCodLiv_Tarifa = 4
                                    Else
                                        intCodLiv_Tarifa = 0
                                    End If

                                    strSqlValues_4 = strSqlValues_4 & "'" & CStr(intCodLiv_Tarifa) & "',"

                                    ' MESANO closes the row, and "), " follows so the flush can
                                    ' cut the last two characters.
                                    strSqlValues_4 = strSqlValues_4 & "'" & EscapaTextoSql(strMesAno) & "'"
                                    strSqlValues_4 = strSqlValues_4 & "), "

                                    ' Counts the row just appended toward the 300-row batch.
                                    sinQtde_Existe_A4 = sinQtde_Existe_A4 + 1


                                    ' Invoice rows are sent 300 at a time. The buffer and counter
                                    ' are reset only when CriaTabelas returns True.
                                    If sinQtde_Existe_A4 > 300 Then
                                        ' Left(..., Len - 2) drops the final ", " before the batch
                                        ' is sent.
                                        strSqlValues = strSqlValues & Strings.Left(strSqlValues_4, Len(strSqlValues_4) - 2)
                                        objTempEstatis.TABLE = strSqlValues
                                        objRep_TempEstatis.Execute_2(objTempEstatis)

                                        strSqlValues = ""

                                        If CriaTabelas(strSqlValues, strSqlValues_2, True, True, False) Then
                                            strSqlValues_4 = ""
                                            sinQtde_Existe_A4 = 1
                                        End If
                                    End If
                                End If

                                ' Runs for every invoice read, kept or skipped, so the progress
                                ' bar advances once per item in objDados.
                                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                                System.Windows.Forms.Application.DoEvents()
                            Next

                            ' Sends the remaining item rows, and the length check avoids sending
                            ' an empty statement.
                            If sinQtde_TarifaCodServ_Itens > 0 And Len(Trim(strTarifaCodServ_Itens)) > 0 Then
                                strSqlValues_2 = strSqlValues_2 & Strings.Left(strTarifaCodServ_Itens, Len(strTarifaCodServ_Itens) - 2)
                                objTempEstatisItens.TABLE = strSqlValues_2
                                objRep_TempEstatisItens.Execute_2(objTempEstatisItens)
                                strSqlValues_2 = ""
                            End If

                            ' Sends the remaining invoice rows. MontaTabela becomes True after
                            ' this point even if no invoice was kept.
                            If sinQtde_Existe_A4 > 0 And Len(Trim(strSqlValues_4)) > 0 Then
                                strSqlValues = strSqlValues & Strings.Left(strSqlValues_4, Len(strSqlValues_4) - 2)
                                objTempEstatis.TABLE = strSqlValues
                                objRep_TempEstatis.Execute_2(objTempEstatis)
                                strSqlValues = ""
                            End If

                            MontaTabela = True

                        End If

                    Else
                        ' Same message and False result as the NF branch when the query returns no
                        ' invoice.
                        System.Windows.Forms.MessageBox.Show("Não existem faturas no período selecionado!", "Informação", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                        MontaTabela = False
                    End If
            End Select

        Catch ex As Exception
            ' Any exception ends the run here with a message. MontaTabela is set to True only
            ' after the final flush, so it stays False. Rows from batches already executed remain
            ' in the temporary tables.
            System.Windows.Forms.MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela" & vbNullString, "Aviso de Erro", Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal using backslashes. Backslashes are doubled
    ''' before quotes are escaped. In the other order, the backslash put in front of a quote would
    ''' itself be doubled, and the quote would then end the literal. For example, d'agua becomes
    ''' d\'agua and a\b becomes a\\b. Nothing gives an empty string. This escaping relies on the
    ''' server reading a backslash as an escape character inside string literals.
    ''' </summary>
    Private Shared Function EscapaTextoSql(ByVal valor As String) As String
        ' Callers pass values taken from IIf, which Option Strict Off converts to String on the
        ' way in, and they replace DBNull with a fallback before the call. Only Nothing is turned
        ' into an empty string here.
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "\'")
    End Function

End Class
