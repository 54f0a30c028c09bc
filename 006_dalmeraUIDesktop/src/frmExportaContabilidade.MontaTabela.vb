' Turns the bills returned by a query into rows of two temporary statistics tables: one totals row
' per bill and one row per matched service item, inserted in batches of up to 300 rows.
' MontaTabela reads each bill's fields and its ITENSSERV item string, decides whether the bill is
' kept and with which sign, and then fills a long set of amount variables through BuscaVlrItem.
' Which variables are filled depends on the consumer class taken from the ta column and on the
' CODCLAS range. CriaTabelas must succeed first, because it supplies the insert headers that the
' value tuples are appended to, and every tuple must follow that header's column order. Each batch
' runs through repositorioTempEstatis or repositorioTempEstatisItens, which receive the whole
' statement in their TABLE property, and EscapaTextoSql escapes the text values placed between
' quotes. Along the way the method sets the form's iblnTar_* class flags and advances the form's
' progress bar once per fetched row.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Util
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class frmExportaContabilidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the temporary statistics tables from the bills returned by sSQL. It returns True
    ''' only when sTipo is "A", at least one row exists and CriaTabelas succeeds. An empty
    ''' result shows a message and returns False. An exception shows a message and the function
    ''' keeps its default False.
    ''' </summary>
    Private Function MontaTabela(sSQL As String, sTipo As String) As Boolean

        ' Starts at its default False. It is set True only after the final partial batches of both
        ' tables have been sent, and set False explicitly when the query returns no rows.
        Dim blnRetorno As Boolean
        Dim strFiltro As String
        ' Set back to True for each fetched row and cleared only by the same-month cancellation
        ' test. When it is False, the row adds nothing to either table but still advances the
        ' progress bar.
        Dim blnGerar As Boolean
        Dim datInicioPeriodo As Date
        Dim datFimPeriodo As Date
        Dim strAnoMes As String
        ' intReg counts the per-bill rows and intReg_Itens the item rows waiting in the current
        ' batch. Both are Short, and each goes back to 1 only when the CriaTabelas call after its
        ' flush returns True.
        Dim intReg As Short
        Dim intReg_Itens As Short
        Dim strServExatas As String
        Dim strGr As String
        Dim strRaizGrupo As String
        Dim strRaizEmpresa As String
        Dim strItemCtbl As String
        Dim strItensServTarifa As String
        Dim int_Unid_ID As Integer
        Dim int_Unid_GC As Integer
        Dim strCons_Uc As String
        Dim strTarifaCtrl As String
        ' Only the value 1 counts as partly captive in every test below. Any other value, 2
        ' included, behaves like 0.
        Dim sht_LivreEspecial As Short, sht_ParcialmenteCativo As Short
        ' Filled from an integer column, so any non-zero value makes it True. Its only use is to
        ' choose the V or A suffix added to AL classes when the row is written.
        Dim bol_LivreVerde As Boolean
        Dim shtIrriguacaoAquacultura As Short, shtMicroGeracaoConvenioSefaz As Short, shtTarifaBranca As Short
        Dim strCtrlBxa As String
        Dim datDataSt As Date
        ' Holds +1 or -1 for the current bill. Almost every amount is multiplied by it, so a
        ' reversal row mirrors the original bill. AV24, AV25 and the item-loop quantities are
        ' first forced positive, so that their sign comes from here alone.
        Dim intSinalRes As Short
        Dim strFase As String
        ' For each position of the item walk, marks that the current code matched one of the
        ' grouping tests. Only matched codes produce an item row.
        Dim blnDiaFatVencido As Boolean
        ' The bill's total, already multiplied by the bill's sign. It is written with Str
        ' formatting just before the item-group sums.
        Dim dblVlrLanc As Double
        Dim intMatricula As Integer
        Dim strFlgMedFat As String
        Dim intFatFinal As Short, shtMicroGeracao As Short, shtMicroGeracaoDistribuida As Short

        Dim dblRR01AV11 As Double, dblTE01AV11 As Double, dblTN01AV11 As Double, dblTt01AV11 As Double
        Dim dblVlrAS11 As Double, dblVlrAS12 As Double, dblVlrAS13 As Double
        Dim dblVlrAS21 As Double, dblVlrAS22 As Double, dblVlrAS23 As Double
        Dim dblVlrAL121 As Double, dblVlrAL122 As Double, dblVlrAL1213 As Double
        Dim dblVlrAL1613 As Double, dblVlrAL1614 As Double, dblVlrAL1815 As Double
        Dim dblVlrAF1061 As Double, dblVlrAF1062 As Double, dblVlrAF1063 As Double
        Dim dblVlrAF1065 As Double, dblVlrAF1067 As Double, dblVlrAF1085 As Double
        Dim dblVlrAF1001 As Double, dblVlrAF1003 As Double
        Dim dblVlrAF1021 As Double
        Dim dblVlrAV11 As Double, dblVlrAV12 As Double, dblVlrAV13 As Double, dblVlrAV14 As Double, dblVlrAV15 As Double
        Dim dblVlrAV21 As Double, dblVlrAV22 As Double, dblVlrAV23 As Double
        Dim dblVlrAV2A As Double, dblVlrAV3A As Double
        Dim dblVlrAV24 As Double, dblVlrAV25 As Double, dblVlrAV26 As Double
        Dim dblVlrAV27 As Double, dblVlrAV28 As Double, dblVlrAV29 As Double
        Dim dblVlrAX11 As Double, dblVlrAX12 As Double, dblVlrAX13 As Double
        Dim dblVlrAX21 As Double, dblVlrAX22 As Double, dblVlrAX23 As Double
        Dim dblVlrAF1121 As Double, dblVlrAF1123 As Double
        Dim dblVlrAF1141 As Double, dblVlrAF1142 As Double, dblVlrAF1143 As Double, dblVlrAF1144 As Double
        Dim dblVlrAF1221 As Double, dblVlrAF1222 As Double, dblVlrAF1223 As Double
        Dim dblVlrAF1224 As Double, dblVlrAF1225 As Double, dblVlrAF1226 As Double
        Dim dblVlrMG11 As Double, dblVlrMG12 As Double, dblVlrMG13 As Double
        Dim dblVlrMG14 As Double, dblVlrMG15 As Double, dblVlrMG16 As Double
        Dim dblVlrMG21 As Double, dblVlrMG22 As Double, dblVlrMG23 As Double
        Dim dblVlrMG24 As Double, dblVlrMG25 As Double, dblVlrMG26 As Double
        Dim dblVlrAF1025 As Double, dblVlrAF1026 As Double, dblVlrAF1027 As Double, dblVlrAF1028 As Double
        Dim dblVlrAF1029 As Double, dblVlrAF1030 As Double, dblVlrAF1031 As Double, dblVlrAF1032 As Double
        Dim dblVlrAF1331 As Double
        Dim dblVlrAL1411 As Double, dblVlrAL1421 As Double, dblVlrAL1431 As Double, dblVlrAL1441 As Double
        Dim dblVlrAF171011 As Double, dblVlrAF171012 As Double, dblVlrAF171013 As Double
        Dim dblVlrAL111 As Double, dblVlrAL123 As Double, dblVlrAL153 As Double, dblVlrAL154 As Double
        Dim dblVlrAF171015 As Double, dblVlrAF171016 As Double, dblVlrAF171017 As Double, dblVlrAF171018 As Double
        Dim dblVlrAF171039 As Double
        Dim dblVlrAF19431 As Double
        Dim dblVlrAL155 As Double
        Dim dblVlrAF17102 As Double
        Dim dblVlrAF1181 As Double, dblVlrAF1101 As Double, dblVlrAF1301 As Double
        Dim dblVlrAF1451 As Double, dblVlrAF1453 As Double, dblVlrAF1455 As Double, dblVlrAF1457 As Double
        Dim dblVlrAF171031 As Double, dblVlrAF171032 As Double, dblVlrAF171061 As Double
        Dim dblVlrAF171042 As Double, dblVlrAF171136 As Double, dblVlrAF171063 As Double
        ' Declared as Double. It holds one item's value inside the item loop after that value has
        ' been made positive.
        Dim sngQtdeTotItens As Double
        Dim dblVlr9040000011 As Double, dblVlr9040000012 As Double, dblVlr9040000013 As Double, dblVlr9040000014 As Double
        Dim dblVlr9040000021 As Double, dblVlr9040000022 As Double, dblVlr9040000023 As Double
        Dim dblVlr9040000031 As Double, dblVlr9040000032 As Double, dblVlr9040000033 As Double
        Dim dblVlr9040000041 As Double, dblVlr9040000042 As Double, dblVlr9040000043 As Double, dblVlr9040000044 As Double
        Dim dblVlr9040000061 As Double, dblVlr9040000062 As Double, dblVlr9040000063 As Double, dblVlr9040000064 As Double
        Dim dblVlr9040000121 As Double, dblVlr9040000123 As Double, dblVlr9040000124A As Double
        Dim dblVlr9040000111 As Double, dblVlr9040000113 As Double, dblVlr9040000124B As Double
        Dim dblVlr9040000134 As Double, dblVlr9040000161 As Double, dblVlr9040000163 As Double
        Dim dblVlr9080000061 As Double, dblVlr9080000066 As Double, dblVlr9080000067 As Double, dblVlr9080000208 As Double
        Dim dblVlr9070000082 As Double, dblVlr9070000084 As Double, dblVlr9070000004 As Double
        Dim dblVlr9070000063 As Double, dblVlr9070000098 As Double, dblVlr9070000008 As Double
        Dim dblVlr9070000030 As Double, dblVlr9070000037 As Double, dblVlr9070000033 As Double
        Dim dblVlr9070000039 As Double, dblVlr9070000040 As Double, dblVlr9070000041 As Double
        Dim dblVlr9070000079 As Double, dblVlr9070000070 As Double
        Dim dblVlrAL1211 As Double, dblVlrAL1111 As Double, dblVlrAL1121 As Double, dblVlrAL1131 As Double, dblVlrAL1141 As Double
        Dim dblVlrAL1612 As Double, dblVlrAL1611 As Double, dblVlrAL1621 As Double, dblVlrAL1631 As Double, dblVlrAL1641 As Double
        Dim dblVlrAL1651 As Double, dblVlrAL1652 As Double, dblVlrAL1653 As Double
        Dim dblVlrAL1311 As Double, dblVlrAL1811 As Double
        Dim dblVlrAF1041 As Double, dblVlrAF17402 As Double, dblVlrAF17403 As Double, dblVlrAF17101 As Double
        Dim dblVlrAATA_9401 As Double
        Dim dblVlrAL156 As Double
        Dim dblVlrAATarifa4 As Double, dblVlrAATarifa5 As Double, dblVlrAATarifa8 As Double, dblVlrAATarifa9 As Double
        Dim dblVlrALTA_9070 As Double, dblVlrALTarifa5 As Double, dblVlrALTarifa9 As Double

        Dim intNumNF As Long
        Dim strAnoMesFat As String
        ' Numeric code written to the totals row for the AL variant: 1 to 4 for the four AL suffix
        ' combinations and 0 for any other tariff.
        Dim shtTipoAL As Short

        ' Holds the per-bill insert header that CriaTabelas fills. Pending tuples are appended to
        ' it only at the moment a batch is sent.
        Dim strInsert As String
        ' Collects the pending per-bill tuples. Each tuple ends in "), ", so the last two
        ' characters are cut off before a batch runs.
        Dim strValores As String
        Dim strInsertItens As String
        Dim strValoresItens As String

        Dim objEntidadeNf As New entidadeNf
        Dim objRepositorioNf As New repositorioNf
        Dim objEntidadeNfTransicao As New entidadeNfTransicao
        Dim objRepositorioNfTransicao As New repositorioNfTransicao

        ' The two entity and repository pairs below run the batches. The statement text goes into
        ' TABLE and Execute_2 sends it: per-bill rows through the TempEstatis pair and item rows
        ' through the TempEstatisItens pair.
        Dim objEntidadeTempEstatisItens As New entidadeTempEstatisItens
        Dim objRepositorioTempEstatisItens As New repositorioTempEstatisItens
        Dim objEntidadeTempEstatis As New entidadeTempEstatis
        Dim objRepositorioTempEstatis As New repositorioTempEstatis

        Try
            ' Each flag starts False on every call and, within this method, only ever turns True
            ' inside the row loop. After the loop, a True flag means at least one kept bill had
            ' that class, and the B flag covers any class whose first letter is B.
            iblnTar_A4 = False
            iblnTar_AA = False
            iblnTar_AL = False
            iblnTar_AS = False
            iblnTar_AV = False
            iblnTar_AX = False
            iblnTar_B = False
            strFiltro = GetFiltroPrefixo()

            ' Built by prefixing "01/" to datFimPeriodo's month and year in MM/yyyy form. Like the
            ' other CDate calls in this method, the result is the first day of that month only
            ' under a day-first date culture.
            datInicioPeriodo = CDate("01/" & VB6.Format(datFimPeriodo, "MM/yyyy"))

            ' istrTabNf is set to "NF" right before the test, so the query branch below is taken
            ' on every call.
            istrTabNf = "NF"

            If istrTabNf = "NF" Then
                ' The caller's SQL text is passed as the query name. Consultar runs it, and each
                ' returned row is one bill whose columns are read in the loop below.
                Me.objExecAtualizaBancoDados.QUERY_NAME = sSQL
                dt = repositorioExecAtualizaBancoDados.Consultar(Me.objExecAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    ' The row count is passed here as the total that the per-row progress calls at
                    ' the end of the loop advance toward.
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt.Rows.Count, "")

                    ' Only "A" builds anything. Any other sTipo returns False without touching
                    ' the tables.
                    If sTipo = "A" Then  ' CRIANDO TABELA
                        ' These three flags reach CriaTabelas by position and are all True on this
                        ' first call. After each flush the same variables are reassigned and
                        ' passed again, with a different argument order for item batches than for
                        ' per-bill batches.
                        Dim vblnTabela_Mae As Boolean
                        Dim vblnTabela_Itens As Boolean
                        Dim vblnTabela_Excluir As Boolean

                        vblnTabela_Mae = True
                        vblnTabela_Itens = True
                        vblnTabela_Excluir = True

                        ' Every row of the statistics tables comes from inside this block. If
                        ' CriaTabelas fails, nothing is inserted and the function returns
                        ' False.
                        If CriaTabelas(strInsert, strInsertItens, vblnTabela_Mae, vblnTabela_Itens, vblnTabela_Excluir) Then

                            ' Both value buffers start empty. If every bill is skipped, the final
                            ' flush checks therefore find nothing to send and no rows are
                            ' inserted.
                            strValoresItens = ""
                            strValores = ""
                            ' Both counters start at 1 and are incremented after each append,
                            ' which makes each batch exactly 300 rows.
                            intReg = 1
                            intReg_Itens = 1

                            ' Rows are handled in the order the query returns them. Each bill is
                            ' read and then kept or skipped; a kept bill appends one totals tuple
                            ' and zero or more item tuples before the progress step.
                            For Each dr As System.Data.DataRow In dt.Rows
                                ' Reset for every row, so a skip decided for one bill never
                                ' carries over to the next.
                                blnGerar = True

                                ' A null FLGST becomes "0" and a null DATAST becomes
                                ' 1900-01-01. Neither equals 'C', so a row with missing status
                                ' is never skipped here.
                                strCtrlBxa = Trim(IIf(IsDBNull(dr("FLGST")), 0, dr("FLGST")))
                                ' IIf always evaluates both arguments, so the column is read
                                ' even when it is null. The string default is converted to
                                ' Date by VB's implicit conversion.
                                datDataSt = IIf(IsDBNull(dr("DATAST")), "1900-01-01", dr("DATAST"))
                                ' MESANO is the bill's month as MM/yyyy text. Its first two and
                                ' last four characters feed UltimoDiaMes, and the same text is
                                ' written unchanged into the totals row near the end. A null gives
                                ' "01/1900".
                                strAnoMes = Trim(IIf(IsDBNull(dr("MESANO")), "01/1900", dr("MESANO")))
                                ' A null MATRICULA gives 0, and null numnf/anomes_fat give
                                ' 0/"0". These feed only the fRetornaValorItemFatura lookup.
                                intMatricula = Trim(IIf(IsDBNull(dr("MATRICULA")), 0, dr("MATRICULA")))
                                intNumNF = Trim(IIf(IsDBNull(dr("numnf")), 0, dr("numnf")))
                                strAnoMesFat = Trim(IIf(IsDBNull(dr("anomes_fat")), 0, dr("anomes_fat")))
                                ' A bill cancelled inside its own billing month is skipped
                                ' entirely. It is cancelled against itself, so it adds no
                                ' totals, no item rows and no sign reversal. A bill cancelled
                                ' in any other month still goes through and is signed at the
                                ' sign step below.
                                If strCtrlBxa = "C" Then
                                    ' Both bounds are built by CDate from "01/" plus MESANO
                                    ' ("MM/yyyy"), with month = first two and year = last four
                                    ' characters for the last day. This only parses as
                                    ' intended under a day-first date culture. The range is
                                    ' inclusive on both ends.
                                    If datDataSt >= CDate("01/" & strAnoMes) And
                                       datDataSt <= CDate(UltimoDiaMes(Strings.Left(strAnoMes, 2), Strings.Right(strAnoMes, 4)) & "/" & strAnoMes) Then
                                        ' For example, a bill whose MESANO is 05/yyyy and whose
                                        ' cancellation falls on the 10th of month 05 of that year
                                        ' is dropped here. The same bill cancelled in month 06 is
                                        ' kept and is signed later.
                                        blnGerar = False
                                    Else
                                        ' blnGerar was already True from the start of the row;
                                        ' this assignment only makes the kept case explicit.
                                        blnGerar = True
                                    End If
                                End If

                                ' Everything up to the matching End If runs only for kept bills:
                                ' the column reads, every amount lookup, the item loop and the
                                ' totals tuple.
                                If blnGerar Then
                                    ' ITENSSERV is the bill's item string. Every BuscaVlrItem
                                    ' lookup and the per-position BuscaCodItem walk parse this
                                    ' same text. With a null the string is "", its trimmed length
                                    ' is 0, and the item loop below makes no pass at all.
                                    strServExatas = Trim(IIf(IsDBNull(dr("ITENSSERV")), "", dr("ITENSSERV")))
                                    ' Null defaults: class 0000 (outside every class range
                                    ' below), zone 000, book 00, account 000000.
                                    strGr = Trim(IIf(IsDBNull(dr("CODCLAS")), "0000", dr("CODCLAS")))
                                    ' Zone, book and account are written as text into the totals
                                    ' row, and the zone also goes into every item row of the bill.
                                    strRaizGrupo = Trim(IIf(IsDBNull(dr("ZONA")), "000", dr("ZONA")))
                                    strRaizEmpresa = Trim(IIf(IsDBNull(dr("LIVRO")), "00", dr("LIVRO")))
                                    strItemCtbl = Trim(IIf(IsDBNull(dr("CONTA")), "000000", dr("CONTA")))
                                    ' UNID_ID and CONS_ID are trimmed as text and converted to
                                    ' Integer on assignment. They are used only as the first two
                                    ' arguments to BuscaNome.
                                    int_Unid_ID = Trim(IIf(IsDBNull(dr("UNID_ID")), 0, dr("UNID_ID")))
                                    int_Unid_GC = Trim(IIf(IsDBNull(dr("CONS_ID")), 0, dr("CONS_ID")))
                                    ' The class is characters 3–4 of the ta column. A null ta
                                    ' defaults to "01B1", which yields "B1".
                                    strCons_Uc = Mid(IIf(IsDBNull(dr("ta")), "01B1", dr("ta")), 3, 2)

                                    ' BuscaNome receives the two ids and the first letter of the
                                    ' class. Its text result is written into the totals row right
                                    ' after the account.
                                    strItensServTarifa = BuscaNome(int_Unid_GC, int_Unid_ID, Strings.Left(strCons_Uc, 1))
                                    sht_LivreEspecial = Convert.ToInt32(IIf(IsDBNull(dr("LIVREESPECIAL")), 0, dr("LIVREESPECIAL")))
                                    ' The integer is converted to Boolean: any non-zero flag
                                    ' counts as verde.
                                    bol_LivreVerde = Convert.ToInt32(IIf(IsDBNull(dr("LIVRE_VERDE")), 0, dr("LIVRE_VERDE")))
                                    sht_ParcialmenteCativo = Convert.ToInt32(IIf(IsDBNull(dr("PARCIALMENTE_CATIVO")), 0, dr("PARCIALMENTE_CATIVO")))
                                    ' FASE defaults to "M" when null and is used only as a column
                                    ' of the totals row.
                                    strFase = Trim(IIf(IsDBNull(dr("FASE")), "M", dr("FASE")))
                                    ' Here a null FLGST becomes an empty string instead of
                                    ' "0". Only 'C' matters below, so both defaults behave the
                                    ' same. The status written to the row is this re-read
                                    ' value.
                                    strCtrlBxa = Trim(IIf(IsDBNull(dr("FLGST")), "", dr("FLGST")))
                                    datDataSt = IIf(IsDBNull(dr("DATAST")), "1900-01-01", dr("DATAST"))

                                    ' FLGMEDFAT is used only as an escaped column of the totals
                                    ' row, with "" for null.
                                    strFlgMedFat = Trim(IIf(IsDBNull(dr("FLGMEDFAT")), "", dr("FLGMEDFAT")))
                                    ' Each flag is read with Convert.ToInt32 and stored in a
                                    ' Short. The two microgeneration flags count only when equal
                                    ' to 1. TARIFA_BRANCA and the SEFAZ agreement flag are tested
                                    ' against 0, so any non-zero value turns them on.
                                    intFatFinal = Convert.ToInt32(IIf(IsDBNull(dr("FATURA_FINAL")), 0, dr("FATURA_FINAL")))
                                    shtIrriguacaoAquacultura = Convert.ToInt32(IIf(IsDBNull(dr("IRRIGACAO_AQUICULTURA")), 0, dr("IRRIGACAO_AQUICULTURA")))
                                    shtMicroGeracaoConvenioSefaz = Convert.ToInt32(IIf(IsDBNull(dr("MICRO_GERACAO_CONVENIO_SEFAZ")), 0, dr("MICRO_GERACAO_CONVENIO_SEFAZ")))
                                    shtMicroGeracao = Convert.ToInt32(IIf(IsDBNull(dr("MICRO_GERACAO")), 0, dr("MICRO_GERACAO")))
                                    shtMicroGeracaoDistribuida = Convert.ToInt32(IIf(IsDBNull(dr("MICRO_GERACAO_DISTRIBUIDA")), 0, dr("MICRO_GERACAO_DISTRIBUIDA")))
                                    shtTarifaBranca = Convert.ToInt32(IIf(IsDBNull(dr("TARIFA_BRANCA")), 0, dr("TARIFA_BRANCA")))

                                    ' The sign applies to every amount of this bill from here
                                    ' on. A cancelled bill ('C') whose cancellation date is on
                                    ' or before datFimPeriodo enters with -1, as a reversal. A
                                    ' later cancellation, or any other status, enters with +1.
                                    ' For example, an item of 50.00 on a reversal row is
                                    ' written as -50.00.
                                    If strCtrlBxa = "C" Then
                                        If datDataSt <= datFimPeriodo Then
                                            intSinalRes = -1
                                        Else
                                            intSinalRes = 1
                                        End If
                                    Else
                                        ' Every status other than 'C', including the empty string
                                        ' from a null FLGST, keeps the bill's amounts as read.
                                        intSinalRes = 1
                                    End If

                                    ' VALORTOT is required. A null value becomes an empty
                                    ' string, CDbl("") throws, and the outer Catch stops the
                                    ' whole run with batches already flushed left in place.
                                    ' The total is signed the same way as every item amount,
                                    ' so a reversal row carries a negative total.
                                    dblVlrLanc = CDbl(Trim(IIf(IsDBNull(dr("VALORTOT")), "", dr("VALORTOT")))) * intSinalRes
                                    ' B classes keep one letter and all others keep two. A4 is
                                    ' then folded into B, so "B3" and "A4" both give "B" while
                                    ' "AL" stays "AL".
                                    strTarifaCtrl = Strings.Left(strCons_Uc, IIf(Strings.Left(strCons_Uc, 1) = "B", 1, 2))
                                    If strTarifaCtrl = "A4" Then strTarifaCtrl = "B"

                                    ' These flags record which classes occurred this month.
                                    ' They are reset at the start of each run and never
                                    ' cleared per row.
                                    If strCons_Uc = "A4" Then iblnTar_A4 = True
                                    If strCons_Uc = "AA" Then iblnTar_AA = True
                                    If strCons_Uc = "AL" Then iblnTar_AL = True
                                    If strCons_Uc = "AS" Then iblnTar_AS = True
                                    If strCons_Uc = "AV" Then iblnTar_AV = True
                                    If strCons_Uc = "AX" Then iblnTar_AX = True
                                    ' The guard only avoids reassigning the flag. Once any B class
                                    ' is seen, the flag stays True for the rest of the run.
                                    If Not iblnTar_B And Strings.Left(strCons_Uc, 1) = "B" Then iblnTar_B = True

                                    ' Every amount written in the insert must be zeroed here.
                                    ' Otherwise a value computed for the previous bill stays
                                    ' in this bill's row when the current class branch does
                                    ' not assign it.
                                    dblVlrAS11 = 0
                                    dblVlrAS12 = 0
                                    dblVlrAS13 = 0
                                    dblVlrAS23 = 0
                                    dblVlrAL121 = 0
                                    dblVlrAL122 = 0
                                    dblVlrAL1213 = 0
                                    dblVlrAF1061 = 0
                                    dblVlrAF1062 = 0
                                    dblVlrAS21 = 0
                                    dblVlrAS22 = 0
                                    dblVlrAS23 = 0
                                    dblVlrAL1613 = 0
                                    dblVlrAL1614 = 0
                                    dblVlrAL1815 = 0
                                    dblVlrAF1021 = 0
                                    dblVlrAV11 = 0
                                    dblVlrAV12 = 0
                                    dblVlrAV13 = 0
                                    dblVlrAV21 = 0
                                    dblVlrAV22 = 0
                                    dblVlrAV23 = 0
                                    dblVlrAV2A = 0
                                    dblVlrAV3A = 0
                                    dblVlrAV24 = 0
                                    dblVlrAV25 = 0
                                    dblVlrAV26 = 0
                                    dblVlrAV27 = 0
                                    dblVlrAV28 = 0
                                    dblVlrAV29 = 0
                                    dblVlrAF1065 = 0
                                    dblVlrAF1085 = 0
                                    dblVlrAF1001 = 0
                                    dblVlrAF1003 = 0
                                    dblVlrAF1067 = 0
                                    dblVlrAF1063 = 0
                                    dblVlrMG11 = 0
                                    dblVlrMG12 = 0
                                    dblVlrMG13 = 0
                                    dblVlrMG21 = 0
                                    dblVlrMG22 = 0
                                    dblVlrMG23 = 0
                                    dblVlrAX11 = 0
                                    dblVlrAX12 = 0
                                    dblVlrAX13 = 0
                                    dblVlrAX21 = 0
                                    dblVlrAX22 = 0
                                    dblVlrAX23 = 0
                                    dblVlrAF1121 = 0
                                    dblVlrAF1123 = 0
                                    dblVlrAF1141 = 0
                                    dblVlrAF1142 = 0
                                    dblVlrAF1143 = 0
                                    dblVlrAF1144 = 0
                                    dblVlrAF1221 = 0
                                    dblVlrAF1223 = 0
                                    dblVlrAF1224 = 0
                                    dblVlrAF1225 = 0
                                    dblVlrAF1222 = 0
                                    dblVlrAF1226 = 0
                                    dblVlrMG14 = 0
                                    dblVlrMG15 = 0
                                    dblVlrMG16 = 0
                                    dblVlrMG24 = 0
                                    dblVlrMG25 = 0
                                    dblVlrMG26 = 0
                                    dblVlrAF1025 = 0
                                    dblVlrAF1026 = 0
                                    dblVlrAF1027 = 0
                                    dblVlrAF1028 = 0
                                    dblVlrAF1029 = 0
                                    dblVlrAF1030 = 0
                                    dblVlrAF1031 = 0
                                    dblVlrAF1032 = 0
                                    dblVlrAF1331 = 0
                                    dblVlrAL1411 = 0
                                    dblVlrAL1421 = 0
                                    dblVlrAL1431 = 0
                                    dblVlrAL1441 = 0
                                    dblVlrAF171011 = 0
                                    dblVlrAF171012 = 0
                                    dblVlrAF171013 = 0
                                    dblVlrAL111 = 0
                                    dblVlrAL123 = 0
                                    dblVlrAL153 = 0
                                    dblVlrAL154 = 0
                                    dblVlrAF171015 = 0
                                    dblVlrAF171016 = 0
                                    dblVlrAF171039 = 0
                                    dblVlrAF17102 = 0
                                    dblVlrAF171017 = 0
                                    dblVlrAF171018 = 0
                                    dblVlrAF1181 = 0
                                    dblVlrAF1101 = 0
                                    dblVlrAF1301 = 0
                                    dblVlrAF1451 = 0
                                    dblVlrAF1453 = 0
                                    dblVlrAF1455 = 0
                                    dblVlrAF1457 = 0
                                    dblVlr9040000011 = 0
                                    dblVlr9040000012 = 0
                                    dblVlr9040000013 = 0
                                    dblVlr9040000014 = 0
                                    dblVlr9040000021 = 0
                                    dblVlr9040000022 = 0
                                    dblVlr9040000023 = 0
                                    dblVlr9040000031 = 0
                                    dblVlr9040000032 = 0
                                    dblVlr9040000033 = 0
                                    dblVlr9040000041 = 0
                                    dblVlr9040000042 = 0
                                    dblVlr9040000043 = 0
                                    dblVlr9040000044 = 0
                                    dblVlr9040000061 = 0
                                    dblVlr9040000062 = 0
                                    dblVlr9040000063 = 0
                                    dblVlr9040000064 = 0
                                    dblVlrAF1041 = 0
                                    dblVlrAF17402 = 0
                                    dblVlrAF17403 = 0
                                    dblVlrAF17101 = 0
                                    dblVlrAATA_9401 = 0
                                    dblVlr9040000121 = 0
                                    dblVlr9040000123 = 0
                                    dblVlr9040000124A = 0
                                    dblVlr9040000111 = 0
                                    dblVlr9040000113 = 0
                                    dblVlr9040000124B = 0
                                    dblVlr9040000134 = 0
                                    dblVlr9040000161 = 0
                                    dblVlr9040000163 = 0
                                    dblVlr9080000061 = 0
                                    dblVlr9080000066 = 0
                                    dblVlr9080000067 = 0
                                    dblVlr9080000208 = 0
                                    dblVlr9070000082 = 0
                                    dblVlr9070000084 = 0
                                    dblVlr9070000004 = 0
                                    dblVlr9070000063 = 0
                                    dblVlr9070000098 = 0
                                    dblVlr9070000008 = 0
                                    dblVlr9070000030 = 0
                                    dblVlr9070000037 = 0
                                    dblVlr9070000033 = 0
                                    dblVlr9070000039 = 0
                                    dblVlr9070000040 = 0
                                    dblVlr9070000041 = 0
                                    dblVlr9070000079 = 0
                                    dblVlr9070000070 = 0
                                    ' A bill's class code falls in at most one of the CODCLAS
                                    ' ranges tested below, so only one range's AL11xx/AL16xx pair
                                    ' (or the AL165x, AL1311 or AL1811 columns) is filled per
                                    ' bill. This reset keeps every other range column at 0.
                                    dblVlrAL1211 = 0
                                    dblVlrAL1111 = 0
                                    dblVlrAL1121 = 0
                                    dblVlrAL1131 = 0
                                    dblVlrAL1141 = 0
                                    dblVlrAL1612 = 0
                                    dblVlrAL1611 = 0
                                    dblVlrAL1621 = 0
                                    dblVlrAL1631 = 0
                                    dblVlrAL1641 = 0
                                    dblVlrAL1651 = 0
                                    dblVlrAL1311 = 0
                                    dblVlrAL156 = 0
                                    dblVlrAL155 = 0
                                    ' The Tarifa columns are filled only for class 0100, and
                                    ' AATarifa9 and ALTarifa9 only from AL1811 and AL1653. For
                                    ' most bills these columns are therefore written as the zeros
                                    ' set here.
                                    dblVlrAATarifa4 = 0
                                    dblVlrAATarifa9 = 0
                                    dblVlrAL1652 = 0
                                    dblVlrAATarifa5 = 0
                                    dblVlrAL1811 = 0
                                    dblVlrAL1653 = 0
                                    dblVlrALTA_9070 = 0
                                    dblVlrALTarifa5 = 0
                                    dblVlrALTarifa9 = 0
                                    dblVlrAATarifa8 = 0

                                    ' AL111, AL123, AL153 and AL154 are looked up for every kept
                                    ' bill, before the class branches. AL111 and AL123 feed the
                                    ' AF19431 rule after the branches and are also written as one
                                    ' combined column. AL153 and AL154 are written as columns of
                                    ' their own.
                                    dblVlrAL111 = (BuscaVlrItem(strServExatas, "0302030001") + BuscaVlrItem(strServExatas, "0302063001")) * intSinalRes
                                    dblVlrAL111 = dblVlrAL111 + BuscaVlrItem(strServExatas, "0302063035") * intSinalRes
                                    dblVlrAL123 = BuscaVlrItem(strServExatas, "0302030003") * intSinalRes
                                    dblVlrAL153 = BuscaVlrItem(strServExatas, "0302020033") * intSinalRes
                                    dblVlrAL154 = BuscaVlrItem(strServExatas, "302020034") * intSinalRes

                                    ' AS, A4 and every B class share this branch. The non-B
                                    ' subset (AS, A4) reads the 10-character item codes, and B
                                    ' classes read the 9-character ones in the Else part.
                                    If strCons_Uc = "AS" Or strCons_Uc = "A4" Or Strings.Left(strCons_Uc, 1) = "B" Then

                                        If Strings.Left(strCons_Uc, 1) <> "B" Then
                                            ' In this sub-branch AS11–AS13 and AS21–AS23 each take
                                            ' exactly one item. The B sub-branch instead sums four
                                            ' items into AS11 and four into AS21.
                                            dblVlrAS11 = BuscaVlrItem(strServExatas, "0302010008") * intSinalRes
                                            dblVlrAS12 = BuscaVlrItem(strServExatas, "0302010009") * intSinalRes
                                            dblVlrAS13 = BuscaVlrItem(strServExatas, "0302110009") * intSinalRes

                                            dblVlrAS21 = BuscaVlrItem(strServExatas, "0302020008") * intSinalRes
                                            dblVlrAS22 = BuscaVlrItem(strServExatas, "0302020009") * intSinalRes
                                            dblVlrAS23 = BuscaVlrItem(strServExatas, "0302120009") * intSinalRes

                                            ' The 9040, 9080 and 9070 columns take one item code
                                            ' each, except for the two pair sums and the two fixed
                                            ' zeros below. The B sub-branch repeats this list in
                                            ' full, so both copies must change together or AS/A4
                                            ' and B bills will fill different columns.
                                            dblVlr9040000011 = BuscaVlrItem(strServExatas, "9040000011") * intSinalRes
                                            dblVlr9040000012 = BuscaVlrItem(strServExatas, "9040000012") * intSinalRes
                                            dblVlr9040000013 = BuscaVlrItem(strServExatas, "9040000013") * intSinalRes
                                            dblVlr9040000014 = BuscaVlrItem(strServExatas, "9040000014") * intSinalRes
                                            dblVlr9040000021 = BuscaVlrItem(strServExatas, "9040000021") * intSinalRes
                                            dblVlr9040000022 = BuscaVlrItem(strServExatas, "9040000022") * intSinalRes
                                            dblVlr9040000023 = BuscaVlrItem(strServExatas, "9040000023") * intSinalRes
                                            dblVlr9040000031 = BuscaVlrItem(strServExatas, "9040000031") * intSinalRes
                                            dblVlr9040000032 = BuscaVlrItem(strServExatas, "9040000032") * intSinalRes
                                            dblVlr9040000033 = BuscaVlrItem(strServExatas, "9040000033") * intSinalRes
                                            dblVlr9040000041 = BuscaVlrItem(strServExatas, "9040000041") * intSinalRes
                                            dblVlr9040000042 = BuscaVlrItem(strServExatas, "9040000042") * intSinalRes
                                            dblVlr9040000043 = BuscaVlrItem(strServExatas, "9040000043") * intSinalRes
                                            dblVlr9040000044 = BuscaVlrItem(strServExatas, "9040000044") * intSinalRes
                                            dblVlr9040000061 = BuscaVlrItem(strServExatas, "9040000061") * intSinalRes
                                            dblVlr9040000062 = BuscaVlrItem(strServExatas, "9040000062") * intSinalRes
                                            dblVlr9040000063 = BuscaVlrItem(strServExatas, "9040000063") * intSinalRes
                                            dblVlr9040000064 = BuscaVlrItem(strServExatas, "9040000064") * intSinalRes
                                            dblVlr9040000121 = BuscaVlrItem(strServExatas, "9040000121") * intSinalRes
                                            dblVlr9040000123 = BuscaVlrItem(strServExatas, "9040000123") * intSinalRes
                                            ' Both 9040000124 columns receive the same item
                                            ' value.
                                            dblVlr9040000124A = BuscaVlrItem(strServExatas, "9040000124") * intSinalRes
                                            dblVlr9040000111 = BuscaVlrItem(strServExatas, "9040000111") * intSinalRes
                                            dblVlr9040000113 = BuscaVlrItem(strServExatas, "9040000113") * intSinalRes
                                            dblVlr9040000124B = BuscaVlrItem(strServExatas, "9040000124") * intSinalRes
                                            dblVlr9040000134 = BuscaVlrItem(strServExatas, "9040000134") * intSinalRes
                                            dblVlr9040000161 = BuscaVlrItem(strServExatas, "9040000161") * intSinalRes
                                            dblVlr9040000163 = BuscaVlrItem(strServExatas, "9040000163") * intSinalRes

                                            dblVlr9080000061 = BuscaVlrItem(strServExatas, "9080000061") * intSinalRes
                                            dblVlr9080000066 = BuscaVlrItem(strServExatas, "9080000066") * intSinalRes
                                            dblVlr9080000067 = BuscaVlrItem(strServExatas, "9080000067") * intSinalRes
                                            dblVlr9080000208 = BuscaVlrItem(strServExatas, "9080000208") * intSinalRes

                                            dblVlr9070000082 = BuscaVlrItem(strServExatas, "9070000082") * intSinalRes
                                            dblVlr9070000084 = BuscaVlrItem(strServExatas, "9070000084") * intSinalRes
                                            dblVlr9070000004 = BuscaVlrItem(strServExatas, "9070000004") * intSinalRes
                                            dblVlr9070000063 = BuscaVlrItem(strServExatas, "9070000063") * intSinalRes
                                            dblVlr9070000098 = BuscaVlrItem(strServExatas, "9070000098") * intSinalRes
                                            ' This column holds the sum of items 9070000008 and
                                            ' 9070000009.
                                            dblVlr9070000008 = (BuscaVlrItem(strServExatas, "9070000008") + BuscaVlrItem(strServExatas, "9070000009")) * intSinalRes
                                            dblVlr9070000030 = BuscaVlrItem(strServExatas, "9070000030") * intSinalRes
                                            dblVlr9070000037 = BuscaVlrItem(strServExatas, "9070000037") * intSinalRes
                                            ' This column holds the sum of items 9070000033 and
                                            ' 9070000034.
                                            dblVlr9070000033 = (BuscaVlrItem(strServExatas, "9070000033") + BuscaVlrItem(strServExatas, "9070000034")) * intSinalRes
                                            dblVlr9070000039 = 0
                                            dblVlr9070000040 = BuscaVlrItem(strServExatas, "9070000040") * intSinalRes
                                            dblVlr9070000041 = BuscaVlrItem(strServExatas, "9070000041") * intSinalRes
                                            dblVlr9070000079 = BuscaVlrItem(strServExatas, "9070000079") * intSinalRes
                                            ' 9070000070 is set to 0 here and in the B sub-branch
                                            ' and nowhere else, so its column is written as 0 for
                                            ' every bill.
                                            dblVlr9070000070 = 0

                                            ' The class code is compared as text. Four-digit
                                            ' codes compare like numbers only because they all
                                            ' have the same length. All bounds are exclusive, so
                                            ' 4000, 4999 and the null default 0000 fall in none
                                            ' of the ranges.
                                            If strGr > "9100" Then
                                                ' Classes above 9100 as text fill AL1211 from the
                                                ' two-item sum and AL1612 from the three-item sum.
                                                ' For example, class 9200 with items of 12 and 8
                                                ' gives AL1211 = 20, or -20 on a reversal row.
                                                dblVlrAL1211 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1612 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            ' Codes 0001 to 3998 fill AL1111 and AL1611. A class
                                            ' of exactly 3999, like 4000 and 4999, matches no
                                            ' range and leaves every AL range column at 0.
                                            If strGr > "0000" And strGr < "3999" Then
                                                dblVlrAL1111 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1611 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            ' Codes 4001 to 4998 fill AL1121 and AL1621 with the
                                            ' same two sums.
                                            If strGr > "4000" And strGr < "4999" Then
                                                dblVlrAL1121 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1621 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            ' Codes 5001 to 5998 fill AL1131 and AL1631 with the
                                            ' same two sums.
                                            If strGr > "5000" And strGr < "5999" Then
                                                dblVlrAL1131 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1631 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            ' Only 6101 to 6198 qualify here. Codes from 6000 to
                                            ' 6100 and from 6199 to 6400 fall in no range, so
                                            ' every AL range column stays 0 for them.
                                            If strGr > "6100" And strGr < "6199" Then
                                                dblVlrAL1141 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1641 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            'Iluminação de Vias Públicas
                                            If strGr > "6400" And strGr < "6499" Then
                                                ' Codes 6401 to 6498 copy the same three-item sum
                                                ' into AL1651, AL1652 and AL1653. AL1653 is later
                                                ' subtracted in the Tarifa9 columns.
                                                dblVlrAL1651 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                                dblVlrAL1652 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                                dblVlrAL1653 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If

                                            '_concessionaria
                                            If strGr > "7000" And strGr < "7999" Then
                                                ' Codes 7001 to 7998 put the three-item sum in
                                                ' AL1311 only; this range has no AL11xx counterpart.
                                                dblVlrAL1311 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            '_cip
                                            If strGr > "8000" And strGr < "8999" Then
                                                ' Codes 8001 to 8998 put the three-item sum in
                                                ' AL1811, which later becomes the positive part of
                                                ' AATarifa9 and ALTarifa9.
                                                dblVlrAL1811 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If

                                            ' AF1041 and AF17403 receive the same 9070000087 +
                                            ' 9070000091 sum and are written as two separate
                                            ' columns. AF17402 takes the single item 9080000098.
                                            dblVlrAF1041 = (BuscaVlrItem(strServExatas, "9070000087") + BuscaVlrItem(strServExatas, "9070000091")) * intSinalRes
                                            dblVlrAF17402 = BuscaVlrItem(strServExatas, "9080000098") * intSinalRes
                                            dblVlrAF17403 = (BuscaVlrItem(strServExatas, "9070000087") + BuscaVlrItem(strServExatas, "9070000091")) * intSinalRes
                                            ' AF17101 sums the same three items that the B
                                            ' sub-branch places in AX21–AX23 when tarifa branca is
                                            ' on. For such a bill the same amounts therefore
                                            ' appear in both places.
                                            dblVlrAF17101 = (BuscaVlrItem(strServExatas, "030212019") + BuscaVlrItem(strServExatas, "030212029") + BuscaVlrItem(strServExatas, "030212039")) * intSinalRes

                                            ' Class 0100 alone fills the Tarifa columns from
                                            ' 602020001 and from the
                                            ' 302030009/0302062009/0302030010 sum. Every other
                                            ' class writes 0.
                                            If strGr = "0100" Then
                                                ' ALTA_9070, ALTarifa5 and AATarifa8 all take the
                                                ' value of item 602020001, so class 0100 writes that
                                                ' value three times.
                                                dblVlrALTA_9070 = BuscaVlrItem(strServExatas, "602020001") * intSinalRes
                                                dblVlrALTarifa5 = BuscaVlrItem(strServExatas, "602020001") * intSinalRes
                                                dblVlrAATarifa8 = BuscaVlrItem(strServExatas, "602020001") * intSinalRes
                                                ' AATarifa4 and AATarifa5 take the same three-item
                                                ' sum used by the range columns. Class 0100 also
                                                ' falls in the 0001–3998 range, so this sum appears
                                                ' in AL1611 as well.
                                                dblVlrAATarifa4 = (BuscaVlrItem(strServExatas, "302030009") + BuscaVlrItem(strServExatas, "0302062009") + BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                                dblVlrAATarifa5 = (BuscaVlrItem(strServExatas, "302030009") + BuscaVlrItem(strServExatas, "0302062009") + BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If

                                            ' Takes the value from fRetornaValorItemFatura with
                                            ' the bill number and billing month. Unlike the item
                                            ' lookups, it is used as returned, without the bill's
                                            ' sign factor.
                                            dblVlrAATA_9401 = fRetornaValorItemFatura(intNumNF, strAnoMesFat)

                                            ' AL156 is fixed at 0 here and in the B sub-branch, so
                                            ' its column is written as 0.
                                            dblVlrAL156 = 0

                                            ' AL1811 is filled only for classes 8001–8998 and
                                            ' AL1653 only for 6401–6498. At most one of them is
                                            ' non-zero per bill. A class-8xxx bill with 40 gives
                                            ' 40; a class-64xx bill with 25 gives -25.
                                            dblVlrAATarifa9 = (dblVlrAL1811 - dblVlrAL1653)
                                            dblVlrALTarifa9 = (dblVlrAL1811 - dblVlrAL1653)

                                        Else
                                            ' B classes sum four energy items into AS11. For
                                            ' example, items of 10, 20, 30 and 40 give 100, or
                                            ' -100 on a reversal row.
                                            dblVlrAS11 = (BuscaVlrItem(strServExatas, "030201008") + BuscaVlrItem(strServExatas, "030201018") + BuscaVlrItem(strServExatas, "030201028") + BuscaVlrItem(strServExatas, "030201038")) * intSinalRes
                                            ' Tarifa branca splits energy into the three posts
                                            ' (AV11–AV13, AV21–AV23). Otherwise the single items
                                            ' go to AS12 and AS13.
                                            If shtTarifaBranca = 0 Then
                                                dblVlrAS12 = BuscaVlrItem(strServExatas, "030201009") * intSinalRes
                                                dblVlrAS13 = BuscaVlrItem(strServExatas, "030211009") * intSinalRes
                                            Else
                                                ' With tarifa branca on, AS12 and AS13 stay at their
                                                ' per-bill zero, and the post values go to AV11–AV13
                                                ' and AV21–AV23 instead.
                                                dblVlrAV11 = BuscaVlrItem(strServExatas, "030201019") * intSinalRes
                                                dblVlrAV12 = BuscaVlrItem(strServExatas, "030201029") * intSinalRes
                                                dblVlrAV13 = BuscaVlrItem(strServExatas, "030201039") * intSinalRes

                                                dblVlrAV21 = BuscaVlrItem(strServExatas, "0302110190") * intSinalRes
                                                dblVlrAV22 = BuscaVlrItem(strServExatas, "0302110290") * intSinalRes
                                                dblVlrAV23 = BuscaVlrItem(strServExatas, "0302110390") * intSinalRes
                                            End If

                                            ' These are the same 9040, 9080 and 9070 lookups as in
                                            ' the AS/A4 sub-branch, kept as a separate copy with
                                            ' identical codes and pair sums.
                                            dblVlr9040000011 = BuscaVlrItem(strServExatas, "9040000011") * intSinalRes
                                            dblVlr9040000012 = BuscaVlrItem(strServExatas, "9040000012") * intSinalRes
                                            dblVlr9040000013 = BuscaVlrItem(strServExatas, "9040000013") * intSinalRes
                                            dblVlr9040000014 = BuscaVlrItem(strServExatas, "9040000014") * intSinalRes
                                            dblVlr9040000021 = BuscaVlrItem(strServExatas, "9040000021") * intSinalRes
                                            dblVlr9040000022 = BuscaVlrItem(strServExatas, "9040000022") * intSinalRes
                                            dblVlr9040000023 = BuscaVlrItem(strServExatas, "9040000023") * intSinalRes
                                            dblVlr9040000031 = BuscaVlrItem(strServExatas, "9040000031") * intSinalRes
                                            dblVlr9040000032 = BuscaVlrItem(strServExatas, "9040000032") * intSinalRes
                                            dblVlr9040000033 = BuscaVlrItem(strServExatas, "9040000033") * intSinalRes
                                            dblVlr9040000041 = BuscaVlrItem(strServExatas, "9040000041") * intSinalRes
                                            dblVlr9040000042 = BuscaVlrItem(strServExatas, "9040000042") * intSinalRes
                                            dblVlr9040000043 = BuscaVlrItem(strServExatas, "9040000043") * intSinalRes
                                            dblVlr9040000044 = BuscaVlrItem(strServExatas, "9040000044") * intSinalRes
                                            dblVlr9040000061 = BuscaVlrItem(strServExatas, "9040000061") * intSinalRes
                                            dblVlr9040000062 = BuscaVlrItem(strServExatas, "9040000062") * intSinalRes
                                            dblVlr9040000063 = BuscaVlrItem(strServExatas, "9040000063") * intSinalRes
                                            dblVlr9040000064 = BuscaVlrItem(strServExatas, "9040000064") * intSinalRes
                                            dblVlr9040000121 = BuscaVlrItem(strServExatas, "9040000121") * intSinalRes
                                            dblVlr9040000123 = BuscaVlrItem(strServExatas, "9040000123") * intSinalRes
                                            dblVlr9040000124A = BuscaVlrItem(strServExatas, "9040000124") * intSinalRes
                                            dblVlr9040000111 = BuscaVlrItem(strServExatas, "9040000111") * intSinalRes
                                            dblVlr9040000113 = BuscaVlrItem(strServExatas, "9040000113") * intSinalRes
                                            dblVlr9040000124B = BuscaVlrItem(strServExatas, "9040000124") * intSinalRes
                                            dblVlr9040000134 = BuscaVlrItem(strServExatas, "9040000134") * intSinalRes
                                            dblVlr9040000161 = BuscaVlrItem(strServExatas, "9040000161") * intSinalRes
                                            dblVlr9040000163 = BuscaVlrItem(strServExatas, "9040000163") * intSinalRes
                                            dblVlr9080000061 = BuscaVlrItem(strServExatas, "9080000061") * intSinalRes
                                            dblVlr9080000066 = BuscaVlrItem(strServExatas, "9080000066") * intSinalRes
                                            dblVlr9080000067 = BuscaVlrItem(strServExatas, "9080000067") * intSinalRes
                                            dblVlr9080000208 = BuscaVlrItem(strServExatas, "9080000208") * intSinalRes
                                            dblVlr9070000082 = BuscaVlrItem(strServExatas, "9070000082") * intSinalRes
                                            dblVlr9070000084 = BuscaVlrItem(strServExatas, "9070000084") * intSinalRes
                                            dblVlr9070000004 = BuscaVlrItem(strServExatas, "9070000004") * intSinalRes
                                            dblVlr9070000063 = BuscaVlrItem(strServExatas, "9070000063") * intSinalRes
                                            dblVlr9070000098 = BuscaVlrItem(strServExatas, "9070000098") * intSinalRes
                                            dblVlr9070000008 = (BuscaVlrItem(strServExatas, "9070000008") + BuscaVlrItem(strServExatas, "9070000009")) * intSinalRes
                                            dblVlr9070000030 = BuscaVlrItem(strServExatas, "9070000030") * intSinalRes
                                            dblVlr9070000037 = BuscaVlrItem(strServExatas, "9070000037") * intSinalRes
                                            dblVlr9070000033 = (BuscaVlrItem(strServExatas, "9070000033") + BuscaVlrItem(strServExatas, "9070000034")) * intSinalRes
                                            dblVlr9070000039 = 0
                                            dblVlr9070000040 = BuscaVlrItem(strServExatas, "9070000040") * intSinalRes
                                            dblVlr9070000041 = BuscaVlrItem(strServExatas, "9070000041") * intSinalRes
                                            dblVlr9070000079 = BuscaVlrItem(strServExatas, "9070000079") * intSinalRes
                                            dblVlr9070000070 = 0
                                            ' These range tests repeat the AS/A4 sub-branch
                                            ' exactly, with the same bounds and sums, so any
                                            ' change to a bound must be made in both places.
                                            If strGr > "9100" Then
                                                dblVlrAL1211 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1612 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            If strGr > "0000" And strGr < "3999" Then
                                                dblVlrAL1111 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1611 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            If strGr > "4000" And strGr < "4999" Then
                                                dblVlrAL1121 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1621 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            If strGr > "5000" And strGr < "5999" Then
                                                dblVlrAL1131 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1631 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            If strGr > "6100" And strGr < "6199" Then
                                                dblVlrAL1141 = (BuscaVlrItem(strServExatas, "302022010") + _
                                                                BuscaVlrItem(strServExatas, "0302022011")) * intSinalRes
                                                dblVlrAL1641 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            If strGr > "6400" And strGr < "6499" Then
                                                dblVlrAL1651 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                                dblVlrAL1652 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                                dblVlrAL1653 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If

                                            '_concessionaria
                                            If strGr > "7000" And strGr < "7999" Then
                                                dblVlrAL1311 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If
                                            '_cip
                                            If strGr > "8000" And strGr < "8999" Then
                                                dblVlrAL1811 = (BuscaVlrItem(strServExatas, "302030009") + _
                                                                BuscaVlrItem(strServExatas, "0302062009") + _
                                                                BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If

                                            dblVlrAF1041 = (BuscaVlrItem(strServExatas, "9070000087") + BuscaVlrItem(strServExatas, "9070000091")) * intSinalRes
                                            dblVlrAF17402 = BuscaVlrItem(strServExatas, "9080000098") * intSinalRes
                                            dblVlrAF17403 = (BuscaVlrItem(strServExatas, "9070000087") + BuscaVlrItem(strServExatas, "9070000091")) * intSinalRes
                                            dblVlrAF17101 = (BuscaVlrItem(strServExatas, "030212019") + BuscaVlrItem(strServExatas, "030212029") + BuscaVlrItem(strServExatas, "030212039")) * intSinalRes
                                            dblVlrAATA_9401 = fRetornaValorItemFatura(intNumNF, strAnoMesFat)
                                            dblVlrAL156 = 0
                                            ' Must stay after the range blocks, because it reads
                                            ' AL1811 and AL1653 as set there for this bill. Moved
                                            ' above them, it would use the per-bill zeros.
                                            dblVlrAATarifa9 = (dblVlrAL1811 - dblVlrAL1653)
                                            dblVlrALTarifa9 = (dblVlrAL1811 - dblVlrAL1653)

                                            If strGr = "0100" Then
                                                dblVlrALTA_9070 = BuscaVlrItem(strServExatas, "602020001") * intSinalRes
                                                dblVlrALTarifa5 = BuscaVlrItem(strServExatas, "602020001") * intSinalRes
                                                dblVlrAATarifa8 = BuscaVlrItem(strServExatas, "602020001") * intSinalRes
                                                dblVlrAATarifa4 = (BuscaVlrItem(strServExatas, "302030009") + BuscaVlrItem(strServExatas, "0302062009") + BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                                dblVlrAATarifa5 = (BuscaVlrItem(strServExatas, "302030009") + BuscaVlrItem(strServExatas, "0302062009") + BuscaVlrItem(strServExatas, "0302030010")) * intSinalRes
                                            End If

                                            dblVlrAL121 = BuscaVlrItem(strServExatas, "030301009") * intSinalRes
                                            dblVlrAL122 = BuscaVlrItem(strServExatas, "030401009") * intSinalRes
                                            dblVlrAL1213 = BuscaVlrItem(strServExatas, "030411009") * intSinalRes
                                            ' MG13 and MG23 come from 0302020992 only for
                                            ' microgeneration customers. For others they stay at
                                            ' the per-bill zero.
                                            If shtMicroGeracao = 1 Or shtMicroGeracaoDistribuida = 1 Then
                                                If shtMicroGeracaoConvenioSefaz = 0 Then
                                                    dblVlrMG11 = 0
                                                    dblVlrMG12 = 0
                                                    dblVlrMG13 = BuscaVlrItem(strServExatas, "0302020992") * intSinalRes
                                                Else
                                                    dblVlrMG21 = 0
                                                    dblVlrMG22 = 0
                                                    dblVlrMG23 = BuscaVlrItem(strServExatas, "0302020992") * intSinalRes
                                                End If
                                            End If
                                            ' The network amounts mirror AS11: four items are
                                            ' summed into AS21.
                                            dblVlrAS21 = (BuscaVlrItem(strServExatas, "030202008") + _
                                                          BuscaVlrItem(strServExatas, "030202018") + _
                                                          BuscaVlrItem(strServExatas, "030202028") + _
                                                          BuscaVlrItem(strServExatas, "030202038")) * intSinalRes
                                            ' Tarifa branca sends network amounts to the AX post
                                            ' columns. Otherwise AS22 and AS23 get the single
                                            ' items.
                                            If shtTarifaBranca = 0 Then
                                                dblVlrAS22 = BuscaVlrItem(strServExatas, "030202009") * intSinalRes
                                                dblVlrAS23 = BuscaVlrItem(strServExatas, "030212009") * intSinalRes
                                            Else
                                                ' With tarifa branca on, AS22 and AS23 stay 0, and
                                                ' the six post items go to AX11–AX13 and AX21–AX23.
                                                dblVlrAX11 = BuscaVlrItem(strServExatas, "030202019") * intSinalRes
                                                dblVlrAX12 = BuscaVlrItem(strServExatas, "030202029") * intSinalRes
                                                dblVlrAX13 = BuscaVlrItem(strServExatas, "030202039") * intSinalRes
                                                dblVlrAX21 = BuscaVlrItem(strServExatas, "030212019") * intSinalRes
                                                dblVlrAX22 = BuscaVlrItem(strServExatas, "030212029") * intSinalRes
                                                dblVlrAX23 = BuscaVlrItem(strServExatas, "030212039") * intSinalRes
                                            End If

                                            ' These three items decide the column swap when the
                                            ' row is written: a positive AL1613 + AL1614 replaces
                                            ' AS22 and AS23 in the insert. They also drive the
                                            ' MG16/MG26 fallback below.
                                            dblVlrAL1613 = BuscaVlrItem(strServExatas, "030302009") * intSinalRes
                                            dblVlrAL1614 = BuscaVlrItem(strServExatas, "030402009") * intSinalRes
                                            dblVlrAL1815 = BuscaVlrItem(strServExatas, "030412009") * intSinalRes
                                            ' This second lookup for microgeneration customers
                                            ' reads 0302020994 into MG16, or into MG26 under the
                                            ' SEFAZ agreement. The MG11/MG12 and MG21/MG22 zeros
                                            ' only restate the per-bill reset.
                                            If shtMicroGeracao = 1 Or shtMicroGeracaoDistribuida = 1 Then
                                                If shtMicroGeracaoConvenioSefaz = 0 Then
                                                    dblVlrMG11 = 0
                                                    dblVlrMG12 = 0
                                                    dblVlrMG16 = BuscaVlrItem(strServExatas, "0302020994") * intSinalRes
                                                Else
                                                    dblVlrMG21 = 0
                                                    dblVlrMG22 = 0
                                                    dblVlrMG26 = BuscaVlrItem(strServExatas, "0302020994") * intSinalRes
                                                End If
                                            End If

                                            ' Runs only when no 0302020994 item supplied
                                            ' MG16/MG26 and there is a 030302009 + 030402009
                                            ' amount. The value is derived as (AS22 - that sum)
                                            ' times the sign. When the difference is positive,
                                            ' AS23 - AL1815 is added. For example, AS22 = 100
                                            ' and the sum = 30 give 70, and with AS23 = 20 and
                                            ' AL1815 = 5 the result is 85.
                                            If shtMicroGeracaoConvenioSefaz = 0 Then
                                                ' The fallback does not test the microgeneration
                                                ' flags, so any B bill with a positive AL1613 +
                                                ' AL1614 and no MG16 value gets one. On a reversal
                                                ' row, positive items make that signed sum negative,
                                                ' so the fallback is skipped.
                                                If dblVlrMG16 = 0 Then
                                                    If (dblVlrAL1613 + dblVlrAL1614) > 0 Then
                                                        dblVlrMG16 = (dblVlrAS22 - (dblVlrAL1613 + dblVlrAL1614)) * intSinalRes
                                                        If (dblVlrAS22 - (dblVlrAL1613 + dblVlrAL1614)) > 0 Then
                                                            dblVlrMG16 = dblVlrMG16 + dblVlrAS23 - dblVlrAL1815
                                                        End If
                                                    End If
                                                End If
                                            Else
                                                If dblVlrMG26 = 0 Then
                                                    If (dblVlrAL1613 + dblVlrAL1614) > 0 Then
                                                        dblVlrMG26 = (dblVlrAS22 - (dblVlrAL1613 + dblVlrAL1614)) * intSinalRes
                                                        If (dblVlrAS22 - (dblVlrAL1613 + dblVlrAL1614)) > 0 Then
                                                            dblVlrMG26 = dblVlrMG26 + dblVlrAS23 - dblVlrAL1815
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' These AF columns are filled the same way for AS, A4 and
                                        ' B bills. The AA/AV/AL/AP/AX branch fills AF1061, AF1063
                                        ' and AF1226 from different items and leaves AF1021,
                                        ' AF1062, AF1101 and AF1301 at 0.
                                        dblVlrAF1061 = BuscaVlrItem(strServExatas, "0302010016") * intSinalRes
                                        dblVlrAF1062 = BuscaVlrItem(strServExatas, "0302010017") * intSinalRes
                                        dblVlrAF1063 = BuscaVlrItem(strServExatas, "0302010018") * intSinalRes
                                        dblVlrAF1021 = BuscaVlrItem(strServExatas, "0302020015") * intSinalRes
                                        dblVlrAF1226 = BuscaVlrItem(strServExatas, "0302020018") * intSinalRes
                                        dblVlrAF1101 = BuscaVlrItem(strServExatas, "0302020012") * intSinalRes
                                        dblVlrAF1301 = BuscaVlrItem(strServExatas, "0302020031") * intSinalRes

                                        'Identificando Servicos de Tarifacao
                                    ElseIf strCons_Uc = "AA" Or strCons_Uc = "AV" Or strCons_Uc = "AL" Or strCons_Uc = "AP" Or strCons_Uc = "AX" Then
                                        ' These zeroes make the netting blocks below always
                                        ' run. AV14 and AV15 stay 0 throughout this branch.
                                        dblVlrAV11 = 0
                                        dblVlrAV13 = 0
                                        dblVlrAV2A = 0
                                        dblVlrAV3A = 0
                                        dblVlrAV14 = 0
                                        dblVlrAV15 = 0
                                        ' The SEFAZ agreement flag decides which set receives
                                        ' the microgeneration values: MG1x when it is 0, MG2x
                                        ' otherwise. Only one set is filled per bill.
                                        If shtMicroGeracaoConvenioSefaz = 0 Then
                                            ' MG11/MG13, or MG21/MG23 under the SEFAZ agreement,
                                            ' hold the microgeneration credits read before
                                            ' netting. The netting below may lower a credit to the
                                            ' energy amount it is set against.
                                            dblVlrMG11 = BuscaVlrItem(strServExatas, "0302012010") * intSinalRes
                                            dblVlrMG13 = BuscaVlrItem(strServExatas, "0302012011") * intSinalRes
                                        Else
                                            dblVlrMG21 = BuscaVlrItem(strServExatas, "0302012010") * intSinalRes
                                            dblVlrMG23 = BuscaVlrItem(strServExatas, "0302012011") * intSinalRes
                                        End If
                                        ' AV24 and AV25 are read without the bill's sign, unlike
                                        ' the neighbouring lookups; the lines below set their
                                        ' sign.
                                        dblVlrAV24 = BuscaVlrItem(strServExatas, "0302010041")
                                        dblVlrAV25 = BuscaVlrItem(strServExatas, "0302010042")
                                        ' AV24 and AV25 are first made positive, whatever sign
                                        ' the bill stores, and then take the bill's sign.
                                        ' Stored -12.5 becomes 12.5, and on a reversal row it
                                        ' is written as -12.5.
                                        If dblVlrAV24 < 0 Then dblVlrAV24 = dblVlrAV24 * -1
                                        If dblVlrAV25 < 0 Then dblVlrAV25 = dblVlrAV25 * -1
                                        dblVlrAV24 = dblVlrAV24 * intSinalRes
                                        dblVlrAV25 = dblVlrAV25 * intSinalRes
                                        ' AV26 and AV27 take the bill's sign directly, with no
                                        ' forcing to positive.
                                        dblVlrAV26 = BuscaVlrItem(strServExatas, "0302010043") * intSinalRes
                                        dblVlrAV27 = BuscaVlrItem(strServExatas, "0302010044") * intSinalRes

                                        ' AV11 and AV13 were zeroed just above, so these
                                        ' blocks always run. The microgeneration credit (MG11,
                                        ' or MG21 under the SEFAZ agreement) is netted out of
                                        ' the energy item. If the credit covers it, the credit
                                        ' is capped at the energy amount and the energy
                                        ' becomes 0. For example, energy 80 with credit 100
                                        ' leaves MG11 = 80 and AV11 = 0; energy 150 with
                                        ' credit 100 leaves AV11 = 50.
                                        If dblVlrAV11 = 0 Then
                                            ' With no credit (MG11 = 0), a positive energy item
                                            ' takes the Else path and AV11 stays unchanged. A zero
                                            ' or negative energy item takes the first path, which
                                            ' sets MG11 to that amount and AV11 to 0.
                                            dblVlrAV11 = BuscaVlrItem(strServExatas, "0302010010") * intSinalRes
                                            If shtMicroGeracaoConvenioSefaz = 0 Then
                                                If dblVlrAV11 <= dblVlrMG11 Then
                                                    dblVlrMG11 = dblVlrAV11
                                                    dblVlrAV11 = 0
                                                Else
                                                    dblVlrAV11 = dblVlrAV11 - dblVlrMG11
                                                End If
                                            Else
                                                If dblVlrAV11 <= dblVlrMG21 Then
                                                    dblVlrMG21 = dblVlrAV11
                                                    dblVlrAV11 = 0
                                                Else
                                                    dblVlrAV11 = dblVlrAV11 - dblVlrMG21
                                                End If
                                            End If

                                            ' AV21 comes from 0302110010 and is netted against
                                            ' AV14, which is 0 in this branch, so a positive AV21
                                            ' passes through unchanged.
                                            dblVlrAV21 = BuscaVlrItem(strServExatas, "0302110010") * intSinalRes
                                            If dblVlrAV21 > 0 Then
                                                If dblVlrAV21 <= dblVlrAV14 Then
                                                    dblVlrAV21 = 0
                                                Else
                                                    dblVlrAV21 = dblVlrAV21 - dblVlrAV14
                                                End If
                                            End If

                                            If strCons_Uc = "AL" Then
                                                ' Partly captive AL takes out only the 0302010060
                                                ' portion. Otherwise the full 0302010010 value moves
                                                ' to AV2A, and any non-negative AV21 is dropped.
                                                ' With no credit, AV11 = v gives AV2A = v and AV11 =
                                                ' 0.
                                                If sht_ParcialmenteCativo = 1 Then
                                                    ' For example, a partly captive AL bill with
                                                    ' 0302010010 = 100, no credit and 0302010060 = 30
                                                    ' ends with AV2A = 30 and AV11 = 70, and its AV21 is
                                                    ' kept.
                                                    dblVlrAV2A = BuscaVlrItem(strServExatas, "0302010060") * intSinalRes
                                                    dblVlrAV11 = dblVlrAV11 - dblVlrAV2A
                                                Else
                                                    dblVlrAV2A = BuscaVlrItem(strServExatas, "0302010010") * intSinalRes
                                                    dblVlrAV11 = dblVlrAV11 - dblVlrAV2A
                                                    If dblVlrAV21 >= 0 Then
                                                        dblVlrAV21 = 0
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' Mirrors the AV11 block for the second energy item:
                                        ' 0302010011 is netted against MG13, or MG23 under the
                                        ' SEFAZ agreement, with the same cap. For example, 30
                                        ' against a credit of 50 leaves MG13 = 30 and AV13 = 0.
                                        If dblVlrAV13 = 0 Then
                                            dblVlrAV13 = BuscaVlrItem(strServExatas, "0302010011") * intSinalRes
                                            If shtMicroGeracaoConvenioSefaz = 0 Then
                                                If dblVlrAV13 <= dblVlrMG13 Then
                                                    dblVlrMG13 = dblVlrAV13
                                                    dblVlrAV13 = 0
                                                Else
                                                    dblVlrAV13 = dblVlrAV13 - dblVlrMG13
                                                End If
                                            Else
                                                If dblVlrAV13 <= dblVlrMG23 Then
                                                    dblVlrMG23 = dblVlrAV13
                                                    dblVlrAV13 = 0
                                                Else
                                                    dblVlrAV13 = dblVlrAV13 - dblVlrMG23
                                                End If
                                            End If

                                            ' AV23 comes from 0302110011 and is netted against
                                            ' AV15, which is 0 here, so a positive AV23 is kept
                                            ' unchanged.
                                            dblVlrAV23 = BuscaVlrItem(strServExatas, "0302110011") * intSinalRes
                                            If dblVlrAV23 > 0 Then
                                                If dblVlrAV23 <= dblVlrAV15 Then
                                                    dblVlrAV23 = 0
                                                Else
                                                    dblVlrAV23 = dblVlrAV23 - dblVlrAV15
                                                End If
                                            End If

                                            If strCons_Uc = "AL" Then
                                                If sht_ParcialmenteCativo = 1 Then
                                                    ' The AL split for AV13 uses 0302010061 when the
                                                    ' bill is partly captive and 0302010011 otherwise.
                                                    ' For example, a partly captive bill with 40 in
                                                    ' 0302010011, 15 in 0302010061 and no credit ends
                                                    ' with AV3A = 15 and AV13 = 25.
                                                    dblVlrAV3A = BuscaVlrItem(strServExatas, "0302010061") * intSinalRes
                                                    dblVlrAV13 = dblVlrAV13 - dblVlrAV3A
                                                Else
                                                    dblVlrAV3A = BuscaVlrItem(strServExatas, "0302010011") * intSinalRes
                                                    dblVlrAV13 = dblVlrAV13 - dblVlrAV3A
                                                    If dblVlrAV23 >= 0 Then
                                                        dblVlrAV23 = 0
                                                    End If
                                                End If
                                            End If
                                        End If

                                        ' This must come after the microgeneration and AL
                                        ' deductions, so that AS11 holds the net energy. For
                                        ' example, AV11 = 50 and AV13 = 0 give 50.
                                        dblVlrAS11 = dblVlrAV11 + dblVlrAV13

                                        ' These lines do not test the microgeneration flags. Every
                                        ' bill in this branch fills MG14 and MG16, or MG24 and
                                        ' MG26 under the SEFAZ agreement, from items 0302022010
                                        ' and 0302022011.
                                        If shtMicroGeracaoConvenioSefaz = 0 Then
                                            dblVlrMG14 = BuscaVlrItem(strServExatas, "0302022010") * intSinalRes
                                            dblVlrMG16 = BuscaVlrItem(strServExatas, "0302022011") * intSinalRes
                                        Else
                                            dblVlrMG24 = BuscaVlrItem(strServExatas, "0302022010") * intSinalRes
                                            dblVlrMG26 = BuscaVlrItem(strServExatas, "0302022011") * intSinalRes
                                        End If

                                        ' In this branch AF1061 sums 0302010020 and 0302010024,
                                        ' while the other class branch reads 0302010016 into the
                                        ' same column.
                                        dblVlrAF1061 = BuscaVlrItem(strServExatas, "0302010020") * intSinalRes
                                        dblVlrAF1061 = dblVlrAF1061 + BuscaVlrItem(strServExatas, "0302010024") * intSinalRes
                                        dblVlrAF1065 = BuscaVlrItem(strServExatas, "0302010021") * intSinalRes
                                        dblVlrAF1085 = BuscaVlrItem(strServExatas, "0302010025") * intSinalRes
                                        dblVlrAF1001 = BuscaVlrItem(strServExatas, "0302010121") * intSinalRes
                                        dblVlrAF1003 = BuscaVlrItem(strServExatas, "0302010123") * intSinalRes
                                        dblVlrAF1067 = BuscaVlrItem(strServExatas, "0302010022") * intSinalRes
                                        dblVlrAF1063 = BuscaVlrItem(strServExatas, "0302010026") * intSinalRes

                                        ' AX11 and AX13 are reassigned just below, so these zeros
                                        ' matter only for AF1121 and AF1123, which stay 0 unless
                                        ' the bill is AL.
                                        dblVlrAX11 = 0
                                        dblVlrAX13 = 0
                                        dblVlrAF1121 = 0
                                        dblVlrAF1123 = 0

                                        dblRR01AV11 = BuscaVlrItem(strServExatas, "01AV011101")
                                        dblTE01AV11 = BuscaVlrItem(strServExatas, "01AV011102")
                                        dblTN01AV11 = BuscaVlrItem(strServExatas, "01AV011105")
                                        dblTt01AV11 = BuscaVlrItem(strServExatas, "01AV011106")

                                        ' AX11 and AX21 here, like AX13 and AX23 below, take the
                                        ' network items that the AL split then adjusts, mirroring
                                        ' AV11/AV21 and AV13/AV23.
                                        dblVlrAX11 = BuscaVlrItem(strServExatas, "0302020010") * intSinalRes
                                        dblVlrAX21 = BuscaVlrItem(strServExatas, "0302120010") * intSinalRes
                                        ' Same AL split as for AV11/AV13, applied to the AX
                                        ' network items. A partly captive bill keeps AX11
                                        ' unchanged and only reports AF1121.
                                        If strCons_Uc = "AL" Then
                                            If sht_ParcialmenteCativo = 1 Then
                                                dblVlrAF1121 = BuscaVlrItem(strServExatas, "0302020060") * intSinalRes
                                            Else
                                                dblVlrAF1121 = BuscaVlrItem(strServExatas, "0302020010") * intSinalRes
                                                dblVlrAX11 = dblVlrAX11 - dblVlrAF1121
                                                If dblVlrAX21 >= 0 Then
                                                    dblVlrAX21 = 0
                                                End If
                                            End If
                                        End If

                                        dblVlrAX13 = BuscaVlrItem(strServExatas, "0302020011") * intSinalRes
                                        dblVlrAX23 = BuscaVlrItem(strServExatas, "0302120011") * intSinalRes

                                        If strCons_Uc = "AL" Then
                                            If sht_ParcialmenteCativo = 1 Then
                                                dblVlrAF1123 = BuscaVlrItem(strServExatas, "0302020061") * intSinalRes
                                            Else
                                                dblVlrAF1123 = BuscaVlrItem(strServExatas, "0302020011") * intSinalRes
                                                dblVlrAX13 = dblVlrAX13 - dblVlrAF1123
                                                If dblVlrAX23 >= 0 Then
                                                    dblVlrAX23 = 0
                                                End If
                                            End If
                                        End If

                                        ' AF1141–AF1144 take four consecutive items for every
                                        ' class in this branch.
                                        dblVlrAF1141 = BuscaVlrItem(strServExatas, "0302020041") * intSinalRes
                                        dblVlrAF1142 = BuscaVlrItem(strServExatas, "0302020042") * intSinalRes
                                        dblVlrAF1143 = BuscaVlrItem(strServExatas, "0302020043") * intSinalRes
                                        dblVlrAF1144 = BuscaVlrItem(strServExatas, "0302020044") * intSinalRes
                                        ' AV bills add item 0302060023 into AF1142.
                                        If strCons_Uc = "AV" Then
                                            dblVlrAF1142 = dblVlrAF1142 + BuscaVlrItem(strServExatas, "0302060023") * intSinalRes
                                        End If

                                        ' AS21 is built from AX11 and AX13 after the AL
                                        ' deductions, mirroring AS11 above.
                                        dblVlrAS21 = dblVlrAX11 + dblVlrAX13
                                        ' AF1221 and AF1223 get the base items here, and AL bills
                                        ' then add their 030206 items to them just below.
                                        dblVlrAF1221 = BuscaVlrItem(strServExatas, "0302020021") * intSinalRes
                                        dblVlrAF1223 = BuscaVlrItem(strServExatas, "0302020023") * intSinalRes
                                        dblVlrAF1224 = BuscaVlrItem(strServExatas, "0302020121") * intSinalRes
                                        dblVlrAF1225 = BuscaVlrItem(strServExatas, "0302020123") * intSinalRes
                                        ' Only AL bills add the 030206 items and fill
                                        ' AF1025–AF1032. Other classes write the zeroes set at
                                        ' the start of the row.
                                        If strCons_Uc = "AL" Then
                                            dblVlrAF1221 = dblVlrAF1221 + BuscaVlrItem(strServExatas, "0302060021") * intSinalRes
                                            dblVlrAF1223 = dblVlrAF1223 + BuscaVlrItem(strServExatas, "0302060025") * intSinalRes

                                            dblVlrAF1025 = BuscaVlrItem(strServExatas, "0302020051") * intSinalRes
                                            dblVlrAF1026 = BuscaVlrItem(strServExatas, "0302020052") * intSinalRes
                                            dblVlrAF1027 = BuscaVlrItem(strServExatas, "0302020053") * intSinalRes
                                            dblVlrAF1028 = BuscaVlrItem(strServExatas, "0302020054") * intSinalRes
                                            dblVlrAF1029 = BuscaVlrItem(strServExatas, "0302020055") * intSinalRes
                                            dblVlrAF1030 = BuscaVlrItem(strServExatas, "0302020056") * intSinalRes
                                            dblVlrAF1031 = BuscaVlrItem(strServExatas, "0302020057") * intSinalRes
                                            dblVlrAF1032 = BuscaVlrItem(strServExatas, "0302020058") * intSinalRes
                                        End If
                                        ' In this branch AF1226 comes from 0302020026, while the
                                        ' other class branch reads 0302020018 into the same
                                        ' column.
                                        dblVlrAF1222 = BuscaVlrItem(strServExatas, "0302020022") * intSinalRes
                                        dblVlrAF1226 = BuscaVlrItem(strServExatas, "0302020026") * intSinalRes

                                        ' AF1451–AF1457 are filled only in this branch; AS, A4 and
                                        ' B bills write them as 0.
                                        dblVlrAF1451 = BuscaVlrItem(strServExatas, "0302020013") * intSinalRes
                                        dblVlrAF1453 = BuscaVlrItem(strServExatas, "0302020014") * intSinalRes
                                        dblVlrAF1455 = BuscaVlrItem(strServExatas, "0302020027") * intSinalRes
                                        dblVlrAF1457 = BuscaVlrItem(strServExatas, "0302020028") * intSinalRes
                                    End If

                                    'Descontos em Servicos de Tarifacao
                                    dblVlrAF1331 = BuscaVlrItem(strServExatas, "0301000003") * intSinalRes
                                    ' These lookups run after both class branches for every kept
                                    ' bill. A class outside both lists still gets these discount
                                    ' columns and AL111, AL123, AL153 and AL154, but every
                                    ' class-specific column stays 0.
                                    dblVlrAL1411 = (BuscaVlrItem(strServExatas, "0302030009") + _
                                                    BuscaVlrItem(strServExatas, "0302062009")) * intSinalRes
                                    dblVlrAL1421 = BuscaVlrItem(strServExatas, "0302030010") * intSinalRes
                                    dblVlrAL1431 = (BuscaVlrItem(strServExatas, "0302020029") + _
                                                    BuscaVlrItem(strServExatas, "0302062029")) * intSinalRes
                                    dblVlrAL1441 = (BuscaVlrItem(strServExatas, "0302020030") + _
                                                    BuscaVlrItem(strServExatas, "0302062030")) * intSinalRes
                                    ' Each of AF171011–AF171013 adds a 0602 item to its matching
                                    ' 0604 item, with each item signed separately.
                                    dblVlrAF171011 = BuscaVlrItem(strServExatas, "0602020001") * intSinalRes + _
                                                     BuscaVlrItem(strServExatas, "0604020001") * intSinalRes
                                    dblVlrAF171012 = BuscaVlrItem(strServExatas, "0602020002") * intSinalRes + _
                                                     BuscaVlrItem(strServExatas, "0604020002") * intSinalRes
                                    dblVlrAF171013 = BuscaVlrItem(strServExatas, "0602020003") * intSinalRes + _
                                                     BuscaVlrItem(strServExatas, "0604020003") * intSinalRes
                                    dblVlrAF171015 = BuscaVlrItem(strServExatas, "0302030012") * intSinalRes 'ICMS NAO INCIDENTE
                                    dblVlrAF171016 = BuscaVlrItem(strServExatas, "0302990041") * intSinalRes
                                    dblVlrAF171017 = BuscaVlrItem(strServExatas, "0302050002") * intSinalRes 'DIC
                                    dblVlrAF171018 = (BuscaVlrItem(strServExatas, "0302070002") + BuscaVlrItem(strServExatas, "0302070005")) * intSinalRes
                                    ' AF1181 carries item 0302020032 in the totals row. The same
                                    ' code also gets its own item row in the loop below, without
                                    ' entering any accumulator.
                                    dblVlrAF1181 = BuscaVlrItem(strServExatas, "0302020032") * intSinalRes

                                    ' AL111 counts only when the 0302030009/0302062009 sum is
                                    ' zero, and AL123 only when 0302030010 is zero. For
                                    ' example, AL1411 = 0, AL111 = 10 and AL1421 = 3 give 10.
                                    dblVlrAF19431 = 0
                                    If dblVlrAL1411 = 0 Then dblVlrAF19431 = dblVlrAL111
                                    If dblVlrAL1421 = 0 Then dblVlrAF19431 = dblVlrAF19431 + dblVlrAL123

                                    ' Only AL bills fill AL155; every other class writes the
                                    ' per-bill zero.
                                    If strCons_Uc = "AL" Then dblVlrAL155 = BuscaVlrItem(strServExatas, "0302030030") * intSinalRes

                                    ' These accumulators sum item values across the loop below for
                                    ' this bill only, so they must start at 0 before it.
                                    dblVlrAF171031 = 0
                                    dblVlrAF171032 = 0
                                    dblVlrAF171061 = 0
                                    dblVlrAF171063 = 0
                                    dblVlrAF171042 = 0
                                    dblVlrAF171136 = 0
                                    dblVlrAF171039 = 0

                                    ' Walks the bill's item string. Each BuscaCodItem call
                                    ' sets CodServ and VlrCodServ, which are read right after
                                    ' it. The loop bound is the trimmed string's length in
                                    ' characters, not an item count.
                                    For IndCodServ = 1 To Len(Trim(strServExatas))
                                        Call BuscaCodItem(IndCodServ, strServExatas)
                                        ' A non-numeric value counts as 0. Val reads only '.'
                                        ' as the decimal separator, whatever the culture.
                                        If IsNumeric(VlrCodServ) Then
                                            sngQtdeTotItens = Val(VlrCodServ)
                                        Else
                                            sngQtdeTotItens = 0
                                        End If
                                        ' Quantities are made positive and then take the
                                        ' bill's sign. "-7.30" on a normal bill is added as
                                        ' 7.30, and on a reversal as -7.30.
                                        If sngQtdeTotItens < 0 Then sngQtdeTotItens = sngQtdeTotItens * -1
                                        ' Reset at each position, so an item row is written only
                                        ' when the current code matched. Without the reset, a
                                        ' match at an earlier position would add a row for a code
                                        ' that matched nothing.
                                        blnDiaFatVencido = False

                                        ' The tests below place each code in at most one
                                        ' accumulator. 9040/9050 go to AF171032. 9080 goes to
                                        ' AF171031, except 061/066/067, which go to AF171039.
                                        ' 9030 goes to AF171061. 9070000088 and 9090 go to
                                        ' AF171063. The listed 9070 codes go to AF171136 and
                                        ' the other 9070 codes go to AF171042. A new code must
                                        ' be added to exactly one list, or it is counted twice
                                        ' or not at all.
                                        If Mid(CodServ, 1, 4) = "9040" Or _
                                           Mid(CodServ, 1, 4) = "9050" Then
                                            ' For example, a 9040 code with value "12.5" adds 12.5
                                            ' on a normal bill and -12.5 on a reversal.
                                            dblVlrAF171032 = dblVlrAF171032 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        ' A 9080 code such as 9080000208 lands here. 9080000061,
                                        ' 9080000066 and 9080000067 are excluded here and counted
                                        ' in AF171039 by the next test.
                                        If Mid(CodServ, 1, 4) = "9080" And _
                                           Not (Mid(CodServ, 1, 10) = "9080000061" Or _
                                                Mid(CodServ, 1, 10) = "9080000066" Or _
                                                Mid(CodServ, 1, 10) = "9080000067") Then
                                            dblVlrAF171031 = dblVlrAF171031 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        ' These three codes also have their own per-bill columns
                                        ' filled earlier by BuscaVlrItem. Here their values are
                                        ' summed into AF171039.
                                        If Mid(CodServ, 1, 10) = "9080000061" Or _
                                           Mid(CodServ, 1, 10) = "9080000066" Or _
                                           Mid(CodServ, 1, 10) = "9080000067" Then
                                            dblVlrAF171039 = dblVlrAF171039 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        If Mid(CodServ, 1, 4) = "9030" Then
                                            dblVlrAF171061 = dblVlrAF171061 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        ' This code only gets its own item row. It is not
                                        ' added to any of the accumulators.
                                        If Mid(CodServ, 1, 10) = "0302020032" Then blnDiaFatVencido = True
                                        ' 9070000088 is excluded from the general 9070 test below,
                                        ' so, like any 9090 code, it is counted only in AF171063.
                                        If Mid(CodServ, 1, 10) = "9070000088" Then
                                            dblVlrAF171063 = dblVlrAF171063 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        If Mid(CodServ, 1, 4) = "9090" Then
                                            dblVlrAF171063 = dblVlrAF171063 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        ' This exclusion list must stay the complement of the
                                        ' list in the next test, with 9070000088 handled
                                        ' above. Otherwise a 9070 code is counted in both
                                        ' AF171042 and AF171136, or in neither.
                                        If Mid(CodServ, 1, 4) = "9070" And _
                                           Mid(CodServ, 1, 10) <> "9070000088" And _
                                           Mid(CodServ, 1, 10) <> "9070000008" And _
                                           Mid(CodServ, 1, 10) <> "9070000009" And _
                                           Mid(CodServ, 1, 10) <> "9070000002" And _
                                           Mid(CodServ, 1, 10) <> "9070000094" And _
                                           Mid(CodServ, 1, 10) <> "9070000095" And _
                                           Mid(CodServ, 1, 10) <> "9070000001" And _
                                           Mid(CodServ, 1, 10) <> "9070000003" And _
                                           Mid(CodServ, 1, 10) <> "9070000062" Then
                                            dblVlrAF171042 = dblVlrAF171042 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        ' These eight codes are exactly the ones excluded from the
                                        ' general 9070 test. For example, 9070000001 adds to
                                        ' AF171136, while 9070000050 adds to AF171042.
                                        If Mid(CodServ, 1, 10) = "9070000008" Or _
                                           Mid(CodServ, 1, 10) = "9070000009" Or _
                                           Mid(CodServ, 1, 10) = "9070000002" Or _
                                           Mid(CodServ, 1, 10) = "9070000094" Or _
                                           Mid(CodServ, 1, 10) = "9070000095" Or _
                                           Mid(CodServ, 1, 10) = "9070000001" Or _
                                           Mid(CodServ, 1, 10) = "9070000003" Or _
                                           Mid(CodServ, 1, 10) = "9070000062" Then
                                            dblVlrAF171136 = dblVlrAF171136 + sngQtdeTotItens * intSinalRes
                                            blnDiaFatVencido = True
                                        End If
                                        ' Only codes matched by one of the groups above get an
                                        ' item row. All other item codes appear only in the
                                        ' per-bill totals.
                                        If blnDiaFatVencido Then
                                            ' Tuple layout: code, description, signed amount
                                            ' with '.' decimals, zone (strRaizGrupo), and the
                                            ' first letter of the consumer class. CStr follows
                                            ' the current culture, hence the comma replace.
                                            strValoresItens = strValoresItens & "('" & EscapaTextoSql(CodServ) & "','" & EscapaTextoSql(codTodescri(CodServ)) & _
                                                     "'," & Replace(CStr(sngQtdeTotItens * intSinalRes), ",", ".") & ",'" & _
                                                     EscapaTextoSql(strRaizGrupo) & "','" & EscapaTextoSql(Strings.Left(strCons_Uc, 1)) & "'), "

                                            ' This counts item rows only; per-bill rows use
                                            ' intReg.
                                            intReg_Itens = intReg_Itens + 1

                                            ' intReg_Itens starts at 1 and is incremented after
                                            ' each appended row. The flush therefore fires at
                                            ' 301, after exactly 300 item rows. Left drops the
                                            ' trailing ", " left by the last tuple.
                                            If intReg_Itens > 300 Then
                                                strInsertItens = strInsertItens & Strings.Left(strValoresItens, Len(strValoresItens) - 2)

                                                ' The whole statement, header plus values, goes into
                                                ' the entity's TABLE property, and Execute_2 runs
                                                ' it.
                                                objEntidadeTempEstatisItens.TABLE = strInsertItens
                                                objRepositorioTempEstatisItens.Execute_2(objEntidadeTempEstatisItens)
                                                ' The header text is consumed by the executed batch.
                                                ' It is cleared here so CriaTabelas can refill it
                                                ' for the next batch. The value buffer and counter
                                                ' are reset only when that call returns True.
                                                strInsertItens = ""

                                                ' These values reach CriaTabelas by position in the
                                                ' call below, where vblnTabela_Excluir comes first
                                                ' and vblnTabela_Mae last. The three positions
                                                ' therefore receive False, False and True; the first
                                                ' call used the opposite order with all three True.
                                                vblnTabela_Excluir = False
                                                vblnTabela_Itens = False
                                                vblnTabela_Mae = True

                                                If CriaTabelas(strInsert, strInsertItens, vblnTabela_Excluir, vblnTabela_Itens, vblnTabela_Mae) Then
                                                    strValoresItens = ""
                                                    intReg_Itens = 1
                                                End If
                                            End If
                                        End If
                                    Next

                                    ' The order of the values appended from here to the
                                    ' closing parenthesis must match the column order of the
                                    ' insert header that CriaTabelas builds. Adding, removing
                                    ' or moving one value shifts every later column without
                                    ' any error.
                                    strValores = strValores & "('" & EscapaTextoSql(strGr) & "', "
                                    ' Replace turns the Double into text using the current
                                    ' culture. Under a comma-decimal culture, 12,5 becomes
                                    ' 12.5 for the SQL literal. Every amount is written as a
                                    ' quoted string, so the database does the numeric
                                    ' conversion.
                                    strValores = strValores & "'" & Replace(dblVlrAS11, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAS12, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAS13, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1061, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1062, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAS21, ",", ".") & "', "
                                    ' When the 030302009/030402009 items are present, their
                                    ' sum and AL1815 take the two columns that otherwise hold
                                    ' AS22 and AS23. The column count stays the same either
                                    ' way.
                                    If dblVlrAL1613 + dblVlrAL1614 > 0 Then
                                        strValores = strValores & "'" & Replace(dblVlrAL1613 + dblVlrAL1614, ",", ".") & "', "
                                        strValores = strValores & "'" & Replace(dblVlrAL1815, ",", ".") & "', "
                                    Else
                                        strValores = strValores & "'" & Replace(dblVlrAS22, ",", ".") & "', "
                                        strValores = strValores & "'" & Replace(dblVlrAS23, ",", ".") & "', "
                                    End If
                                    strValores = strValores & "'" & Replace(dblVlrAF1021, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1101, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1301, ",", ".") & "', "
                                    ' AV11 and AV13 here are the values after microgeneration
                                    ' netting and the AL split, not the raw items.
                                    strValores = strValores & "'" & Replace(dblVlrAV11, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV12, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV13, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV21, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV22, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV23, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV2A, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV3A, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV24, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV25, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV26, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV27, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV28, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAV29, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1065, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1085, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1001, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1003, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1067, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1063, ",", ".") & "', "
                                    ' AX11 and AX13 are likewise written after the AL deductions.
                                    strValores = strValores & "'" & Replace(dblVlrAX11, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAX12, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAX13, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAX21, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAX22, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAX23, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1121, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1123, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1141, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1142, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1143, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1144, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1221, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1223, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1224, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1225, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1222, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1226, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1025, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1026, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1027, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1028, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1029, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1030, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1031, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1032, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1451, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1453, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1455, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1457, ",", ".") & "', "
                                    ' The twelve MG columns are written in the order MG11–MG16,
                                    ' then MG21–MG26. Each bill's non-zero values fall in one set
                                    ' or the other, according to the SEFAZ agreement flag.
                                    strValores = strValores & "'" & Replace(dblVlrMG11, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG12, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG13, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG14, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG15, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG16, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG21, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG22, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG23, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG24, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG25, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrMG26, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1331, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171016, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171039, ",", ".") & "', "
                                    ' One column holds the combined AL1411 + AL1421 amount.
                                    strValores = strValores & "'" & Replace(dblVlrAL1411 + dblVlrAL1421, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAL1431, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAL1441, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171011, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171012, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171013, ",", ".") & "', "
                                    ' One column holds the combined AL111 + AL123 amount.
                                    strValores = strValores & "'" & Replace(dblVlrAL111 + dblVlrAL123, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAL153, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAL154, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171015, ",", ".") & "', "
                                    ' AF19431 carries the rule computed after the class branches,
                                    ' which counts AL111 and AL123 only when their AL14xx
                                    ' counterparts are zero.
                                    strValores = strValores & "'" & Replace(dblVlrAF19431, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAL155, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF17102, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171017, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF171018, ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(dblVlrAF1181, ",", ".") & "', "
                                    ' Str always writes '.' as the decimal point and puts a
                                    ' leading space before non-negative numbers. Trim removes
                                    ' that space; the Replace never finds a comma in Str
                                    ' output.
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrLanc)), ",", ".") & "', "
                                    ' The item-group sums follow the bill total in the order
                                    ' AF171032, AF171031, AF171061, AF171042, AF171136, AF171063.
                                    ' AF171039 was written earlier, among the Replace-formatted
                                    ' columns.
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF171032)), ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF171031)), ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF171061)), ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF171042)), ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF171136)), ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF171063)), ",", ".") & "', "
                                    strValores = strValores & "'" & EscapaTextoSql(strFlgMedFat) & "', "
                                    ' The integer flags are written as quoted text, like the
                                    ' amounts.
                                    strValores = strValores & "'" & intFatFinal & "', "
                                    strValores = strValores & "'" & shtIrriguacaoAquacultura & "', "
                                    strValores = strValores & "'" & shtMicroGeracao & "', "
                                    strValores = strValores & "'" & shtMicroGeracaoDistribuida & "', "
                                    strValores = strValores & "'" & shtMicroGeracaoConvenioSefaz & "', "
                                    strValores = strValores & "'" & shtTarifaBranca & "', "
                                    ' The combined microgeneration total is written only for
                                    ' bills outside the SEFAZ agreement; agreement bills get a
                                    ' literal '0'.
                                    If shtMicroGeracaoConvenioSefaz = 0 Then
                                        strValores = strValores & "'" & Replace(Trim(Str(dblVlrMG14 + dblVlrMG15 + dblVlrMG16)), ",", ".") & "', "
                                    Else
                                        ' This literal has no space after its comma, which makes
                                        ' no difference to the SQL. It keeps the column count the
                                        ' same as the other path.
                                        strValores = strValores & "'0',"
                                    End If
                                    ' The status written is the re-read FLGST. A cancelled bill
                                    ' kept because its cancellation fell in another month is
                                    ' written with 'C' and its signed amounts.
                                    strValores = strValores & "'" & EscapaTextoSql(strCtrlBxa) & "', "
                                    strValores = strValores & "'" & EscapaTextoSql(strFase) & "', "
                                    ' The class written here keeps both characters for A
                                    ' classes and collapses any B class to "B". AL is then
                                    ' suffixed "P" when partly captive, and "V" or "A" from
                                    ' LivreVerde. For example, partly captive and not verde
                                    ' gives "ALPA". This runs after the item loop, which still
                                    ' needed the raw class letter.
                                    strCons_Uc = IIf(Strings.Left(strCons_Uc, 1) = "A", strCons_Uc, Strings.Left(strCons_Uc, 1))
                                    ' Because B classes were collapsed just above, this matches
                                    ' only the AL class itself. AS, AV and the other A classes
                                    ' keep their two letters with no suffix.
                                    If strCons_Uc = "AL" Then
                                        strCons_Uc = strCons_Uc & IIf(sht_ParcialmenteCativo = 1, "P", "")
                                        strCons_Uc = strCons_Uc & IIf(bol_LivreVerde, "V", "A")
                                    End If
                                    strValores = strValores & "'" & EscapaTextoSql(strCons_Uc) & "',"
                                    ' Zone, book, account and the BuscaNome text follow the class
                                    ' column, in that order.
                                    strValores = strValores & "'" & EscapaTextoSql(strRaizGrupo) & "','" & EscapaTextoSql(strRaizEmpresa) & "','" & EscapaTextoSql(strItemCtbl) & "','" & EscapaTextoSql(strItensServTarifa) & "',"
                                    ' strTarifaCtrl gets the same AL suffixes as the class
                                    ' column. The four results are mapped to shtTipoAL just
                                    ' below.
                                    If strTarifaCtrl = "AL" Then
                                        strTarifaCtrl = strTarifaCtrl & IIf(sht_ParcialmenteCativo = 1, "P", "")
                                        strTarifaCtrl = strTarifaCtrl & IIf(bol_LivreVerde, "V", "A")
                                    End If
                                    ' Unlike the class column, strTarifaCtrl is "B" for A4 bills
                                    ' as well as for every B class.
                                    strValores = strValores & "'" & EscapaTextoSql(strTarifaCtrl) & "',"
                                    ' The mapping is ALA 1, ALPA 2, ALV 3, ALPV 4. Any other
                                    ' tariff, including B and A4 (written as B), gets 0.
                                    If strTarifaCtrl = "ALA" Then
                                        shtTipoAL = 1
                                    ElseIf strTarifaCtrl = "ALPA" Then
                                        shtTipoAL = 2
                                    ElseIf strTarifaCtrl = "ALV" Then
                                        shtTipoAL = 3
                                    ElseIf strTarifaCtrl = "ALPV" Then
                                        shtTipoAL = 4
                                    Else
                                        shtTipoAL = 0
                                    End If
                                    strValores = strValores & "'" & shtTipoAL & "',"
                                    ' The bill's MESANO text follows the AL variant code and is
                                    ' escaped like the other text columns.
                                    strValores = strValores & "'" & EscapaTextoSql(strAnoMes) & "',"
                                    ' From here on, the item columns use Trim(Str(...)), so they
                                    ' are always written with '.' as the decimal point whatever
                                    ' the culture.
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000011)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000012)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000013)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000014)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000021)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000022)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000023)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000031)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000032)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000033)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000041)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000042)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000043)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000044)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000061)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000062)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000063)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000064)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000121)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000123)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000124A)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000111)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000113)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000124B)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000134)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000161)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9040000163)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9080000061)), ",", ".") & "', "
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9080000066)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9080000067)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9080000208)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000082)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000084)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000004)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000063)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000098)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000008)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000030)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000037)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000033)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000040)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000041)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000079)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlr9070000070)), ",", ".") & "',"
                                    ' AL1211, AL1111, AL1121, AL1131 and AL1141 follow in that
                                    ' order. At most one of them is non-zero for a bill, chosen by
                                    ' its class range.
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1211)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1111)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1121)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1131)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1141)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF1041)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF17402)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF17403)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAF17101)), ",", ".") & "',"
                                    ' The fRetornaValorItemFatura value sits between AF17101 and
                                    ' the AL16xx range columns.
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAATA_9401)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1612)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1611)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1621)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1631)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1641)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1651)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1311)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL156)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAATarifa4)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAATarifa9)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAL1652)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAATarifa5)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrALTA_9070)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrALTarifa5)), ",", ".") & "',"
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrALTarifa9)), ",", ".") & "',"
                                    ' The last value has no trailing comma because the tuple's
                                    ' closing parenthesis follows directly.
                                    strValores = strValores & "'" & Replace(Trim(Str(dblVlrAATarifa8)), ",", ".") & "'"
                                    ' The trailing ", " lets the next bill's tuple follow
                                    ' directly. Left cuts it off before a batch or the final
                                    ' insert runs.
                                    strValores = strValores & "), "

                                    ' A bill counts toward the batch only when its row was
                                    ' appended, so skipped bills never trigger a flush.
                                    intReg = intReg + 1

                                    ' The same 300-row batching as the item rows, applied to
                                    ' the per-bill totals. intReg reaches 301 after the 300th
                                    ' bill row.
                                    If intReg > 300 Then
                                        ' The pending tuples go after the header, and the
                                        ' statement runs at once.
                                        strInsert = strInsert & Strings.Left(strValores, Len(strValores) - 2)
                                        objEntidadeTempEstatis.TABLE = strInsert
                                        objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                                        ' Cleared so the next CriaTabelas call starts a fresh
                                        ' header. If that call returns False, strValores and
                                        ' intReg keep growing.
                                        strInsert = ""

                                        ' Passed by position in the call below, these three values
                                        ' arrive as False, True and False, a different combination
                                        ' from the one used in the item flush.
                                        vblnTabela_Mae = False
                                        vblnTabela_Itens = True
                                        vblnTabela_Excluir = False
                                        If CriaTabelas(strInsert, strInsertItens, vblnTabela_Mae, vblnTabela_Itens, vblnTabela_Excluir) Then
                                            strValores = ""
                                            intReg = 1
                                        End If
                                    End If

                                End If

                                ' Progress advances once per fetched row, including skipped
                                ' cancelled bills, so it ends at the row count set above.
                                ' DoEvents lets queued UI messages, clicks included, run
                                ' inside this loop.
                                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, "")
                                Application.DoEvents()

                            Next

                            ' Flushes the partial last batch of item rows before the totals.
                            ' The length test stops an empty insert when the item count was an
                            ' exact multiple of 300 and the buffer was just emptied.
                            If intReg_Itens > 0 And Len(Trim(strValoresItens)) > 0 Then
                                ' The remaining item tuples are appended to the header now held in
                                ' strInsertItens and run through the item repository.
                                strInsertItens = strInsertItens & Strings.Left(strValoresItens, Len(strValoresItens) - 2)
                                objEntidadeTempEstatisItens.TABLE = strInsertItens
                                objRepositorioTempEstatisItens.Execute_2(objEntidadeTempEstatisItens)
                            End If

                            ' intReg is never below 1, so only the length test matters. For
                            ' example, exactly 300 totals rows are flushed in the loop and
                            ' leave nothing here.
                            If intReg > 0 And Len(Trim(strValores)) > 0 Then
                                ' The remaining totals tuples follow the same pattern. If either
                                ' final insert throws, the Catch runs and blnRetorno never becomes
                                ' True.
                                strInsert = strInsert & Strings.Left(strValores, Len(strValores) - 2)
                                objEntidadeTempEstatis.TABLE = strInsert
                                objRepositorioTempEstatis.Execute_2(objEntidadeTempEstatis)
                            End If

                            ' Reached only after both final flushes, and the only place where the
                            ' function's result becomes True.
                            blnRetorno = True

                        End If
                    End If

                Else
                    ' No bills for the query: nothing is created and the caller gets False.
                    MessageBox.Show("Não existem faturas no período selecionado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' blnRetorno is already False here; the assignment keeps the result explicit
                    ' for the empty case.
                    blnRetorno = False
                End If
            End If

            ' When sTipo is not "A" or the first CriaTabelas call fails, blnRetorno still holds
            ' its default False at this point, and no message is shown.
            MontaTabela = blnRetorno

        Catch ex As Exception
            ' Inside a Catch, Err.Description gives the caught exception's message. Batches
            ' already executed remain in the temporary tables.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaTabela" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal in backslash style. Backslashes are doubled
    ''' before quotes get their backslash. Reversing the two replaces would double the backslash
    ''' just added, so O'B would come out as O\\'B and the quote would end the literal. In this
    ''' order, O'B becomes O\'B and a\ becomes a\\. Nothing comes back as an empty string, so
    ''' the caller always has text to wrap in quotes.
    ''' </summary>
    Private Function EscapaTextoSql(valor As String) As String
        ' Calling Replace on Nothing would throw, so a missing value is written as an empty quoted
        ' literal instead.
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "\'")
    End Function

End Class
