' Builds a discount export from invoice data in two stages. cmdProcessar_Click rebuilds two
' working tables through CriaTabelas, then calls Processar once for each month in the chosen
' range. Processar reads that month's invoices, derives a class, a type and a discount for each
' one, and inserts summary rows into aux_exporta_subvencoes and one detail row into
' aux_exporta_subvencoes_det. cmdExporta_Click later reads one of those tables, chosen by
' chkConferencia, and writes it as a semicolon-separated text file at the path NomeArquivo keeps
' in txtArquivo. The tables exist from CriaTabelas until cmdFechar_Click drops them, and LigDes
' disables the controls while either long task runs.
Imports System.ComponentModel
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmExportaSubvencoes
    Inherits System.Windows.Forms.Form
    Private istrTamCol As String

    ''' <summary>
    ''' File name without folder or extension, rebuilt by NomeArquivo from gstrEmpresa_CodRes89 and
    ''' the yyyyMM of both pickers.
    ''' </summary>
    Private istrNmArq As String
    ''' <summary>
    ''' Extension appended by NomeArquivo after the name and yyyyMM pair.
    ''' </summary>
    Private sExtensao As String

    ''' <summary>
    ''' Holds the result of the latest SELECT: Processar fills it with one month's invoices, and
    ''' cmdExporta_Click reuses it for the table being exported.
    ''' </summary>
    Private dt As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    Private dt4 As DataTable

    ''' <summary>
    ''' This pair is used only for SELECTs through Consultar, while the EXEC pair below carries the
    ''' DDL and INSERTs, so building an insert inside Processar's row loop never changes the query
    ''' text held here.
    ''' </summary>
    Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    Private objEXECAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioEXECAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Drops both working tables before closing, so the next processing run starts again from
    ''' CriaTabelas; if a drop throws, the Catch shows the message and the form stays open.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try

            Dim strSQL As String = ""

            strSQL = "DROP TABLE IF EXISTS aux_exporta_subvencoes"

            objEXECAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

            strSQL = ""

            strSQL = "DROP TABLE IF EXISTS aux_exporta_subvencoes_det"

            objEXECAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

            Me.Close()


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdFechar_Click" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the range, widens it to whole months, rebuilds the working tables and then runs
    ''' Processar once per month, in order.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try

            Dim lngValor As Double
            Dim datDtLeitAtu As Date
            Dim lngMesAno As Integer

            If dtpDe.Value > dtpAte.Value Then
                MsgBox("O período final não pode ser menor que o período inicial!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                Exit Sub
            End If

            ' Snaps the start to day 01 of its month; the string is built as dd/MM/yyyy, so CDate
            ' relies on a culture that reads the day first.
            dtpDe.Value = CDate("01/" & VB6.Format(dtpDe.Value, "MM/yyyy"))
            ' Moves the end to the last day of its month as returned by UltimoDiaMes, so the loop
            ' below and Processar's month filter both cover whole months.
            dtpAte.Value = CDate(UltimoDiaMes(Month(dtpAte.Value), Year(dtpAte.Value)) & "/" & VB6.Format(dtpAte.Value, "MM/yyyy"))

            Cursor = Cursors.WaitCursor

            ' Drops and recreates both tables, so each run replaces, rather than adds to, whatever
            ' an earlier run left.
            CriaTabelas()

            LigDes(False)


            ' Inside this handler, this local Date hides the DataTable field of the same name.
            Dim dt As Date
            dt = dtpDe.Value

            ' Walks month by month from the first day of the start month; because the end is the
            ' last day of its month, a range from March to May calls Processar for March, April
            ' and May and stops once dt passes the end.
            Do While dt <= dtpAte.Value

                ' Format yields a yyyyMM string that is converted to Integer, the form Processar
                ' and the nf.mesano_ref filter expect.
                lngMesAno = VB6.Format(dt, "yyyyMM")

                Processar(lngMesAno)

                dt = DateAdd(DateInterval.Month, 1, dt)
            Loop

            LigDes(True)

            Cursor = Cursors.Default
            MsgBox("Processo concluído, escolha a forma de exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdProcessar_Click" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Processes one reference month; alngAnoMes is yyyyMM, so Strings.Right(…, 2) gives the month
    ''' and Strings.Left(…, 4) the year everywhere below.
    ''' </summary>
    Private Sub Processar(alngAnoMes As Integer)
        Try

            Dim strZona As String
            Dim strLivro As String
            Dim strCodUC As String
            Dim strCpfCnpj As String
            Dim strNmCons As String
            Dim strTP As String
            Dim strCodclas As String
            Dim strDesCodclas As String
            Dim lngNumnf As Double
            Dim strMesAno As String
            Dim intMesAno_REF As Integer
            Dim datDataEm As Date
            Dim datDataApr As Date
            Dim datDataVenc As Date
            Dim datDataLeit As Date
            Dim datDataLeitAnt As Date
            Dim strGrTar As String
            Dim strGrupo As String
            Dim intIrrigante As Short
            Dim strItensServ As String
            Dim lngValor As Double
            Dim datDtLeitAtu As Date

            Dim sngqtd_kwh_A1 As Double = 0
            Dim sngqtd_kwh_ponta_A1 As Double = 0
            Dim sngqtd_kwh_fora_ponta_A1 As Double = 0
            Dim sngValor As Double = 0
            Dim sngvlr_kwh As Double = 0
            Dim sngvlr_kwh_ponta As Double = 0
            Dim sngvlr_kwh_fora_ponta As Double = 0
            Dim sngvlr_kwh_normal As Double = 0
            Dim sngvlr_kwh_normal_ponta As Double = 0
            Dim sngvlr_kwh_normal_fora_ponta As Double = 0
            Dim sngdesconto As Double = 0
            Dim sngirrigante As Double = 0
            Dim sngtar_normal As Double = 0
            Dim sngtar_normal_ponta As Double = 0
            Dim sngtar_normal_fora_ponta As Double = 0
            Dim sngLivre_Desc_Dem_Prov As Double = 0
            Dim sngLivre_Desc_Dem_Real As Double = 0
            Dim sngLivre_Dif_Dem_Devolver As Double = 0
            Dim sngLivre_Cob_Dem_Devolver As Double = 0
            Dim sngLivre_Desc_Ene_Prov As Double = 0
            Dim sngLivre_Desc_Ene_Real As Double = 0
            Dim sngLivre_Dif_Ene_Devolver As Double = 0
            Dim sngLivre_Cob_Ene_Devolver As Double = 0

            Dim lngGrClasse As Integer
            Dim lngTipo As Integer

            Dim strSQL As String
            Dim strInsert As String
            Dim bInserir As Boolean

            lblInfo.Text = " Buscando os dados das faturas de " & Strings.Right(alngAnoMes, 2) & "/" & Strings.Left(alngAnoMes, 4) & ". Aguarde..."
            lblInfo.Refresh()

            ' Last day of the processed month, built as a day/month/year string and converted
            ' implicitly to Date; it is the cut-off for the flgst test in the WHERE clause.
            Dim datCriterio As Date = UltimoDiaMes(Strings.Right(alngAnoMes, 2), Strings.Left(alngAnoMes, 4)) & "/" & Strings.Right(alngAnoMes, 2) & "/" & Strings.Left(alngAnoMes, 4)
            ' Always 1 here; it scales only the eight 01AL00 item values.
            Dim intMultiplicador As Short = 1

            strSQL = ""
            strSQL &= "SELECT `nf`.`zona`, "
            strSQL &= "       `nf`.`livro`, "
            strSQL &= "       `nf`.`conta`, "
            strSQL &= "       `nf`.`cons_id`, "
            strSQL &= "       `nf`.`unid_id`, "
            strSQL &= "       `nf`.`cpf_cnpj`, "
            ' Group A invoices take their name from uc_faturamento when a matching row exists;
            ' otherwise the consum name is used, and the loop substitutes 'sem nome' when both are
            ' null.
            strSQL &= "        IFNULL(`uc_faturamento`.`nome`,`consum`.`nome`) `nome_consumidor`,  "
            strSQL &= "       `nf`.`ta`, "
            strSQL &= "       `nf`.`codclas`, "
            strSQL &= "       `classe`.`descricao` `descricao_classe`, "
            strSQL &= "       `nf`.`numnf`, "
            strSQL &= "       `nf`.`mesano`, "
            strSQL &= "       `nf`.`mesano_ref`, "
            strSQL &= "       `nf`.`dataem`, "
            strSQL &= "       `nf`.`dataapr`, "
            strSQL &= "       `nf`.`datavenc`, "
            strSQL &= "       `nf`.`dataleit`, "
            strSQL &= "       `nf`.`dataleitant`, "
            strSQL &= "       `nf`.`grupo`, "
            strSQL &= "       `nf`.`irrigacao_aquicultura`, "
            strSQL &= "       `nf`.`micro_geracao`, "
            strSQL &= "       `nf`.`parcialmente_cativo`, "
            strSQL &= "       `nf`.`livreespecial`, "
            strSQL &= "       `nf`.`itensserv` "
            strSQL &= "  FROM `nf` "
            ' The join condition includes grupo = 'A', so group B invoices never match
            ' uc_faturamento and its columns are null for them.
            strSQL &= " LEFT JOIN `uc_faturamento` ON(`uc_faturamento`.`cons_id` = `nf`.`cons_id` AND `uc_faturamento`.`id` = `nf`.`unid_id` AND `nf`.`grupo` = 'A') "
            strSQL &= " LEFT JOIN `consum` ON(`consum`.`consreg` = `nf`.`cons_id`) "
            strSQL &= " LEFT JOIN `classe` ON(`classe`.`codigo` = `nf`.`codclas`) "

            strSQL &= " WHERE `nf`.`mesano_ref` = " & alngAnoMes & " "
            ' A row whose flgst is 'C' is kept only when its datast falls after the month's last
            ' day; any other non-null flgst is always kept, and a null flgst makes both tests
            ' unknown, so those rows are left out.
            strSQL &= "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(datCriterio, "yyyy-MM-dd") & "')) "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no invoices the month is skipped without touching the progress bar.
            If dt.Rows.Count > 0 Then
                ' BarraProgresso is called once with 0 and the row count before the loop, then
                ' once per row with 1 and 0 at the end of each iteration.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " " & Strings.Right(alngAnoMes, 2) & "/" & Strings.Left(alngAnoMes, 4) & " ")
                For Each Dr As DataRow In dt.Rows

                    ' Every accumulator is reset for each invoice, because each branch below sets
                    ' only some of them while the detail insert writes them all.
                    sngqtd_kwh_A1 = 0
                    sngqtd_kwh_ponta_A1 = 0
                    sngqtd_kwh_fora_ponta_A1 = 0
                    sngvlr_kwh = 0
                    sngvlr_kwh_ponta = 0
                    sngvlr_kwh_fora_ponta = 0
                    sngvlr_kwh_normal = 0
                    sngvlr_kwh_normal_ponta = 0
                    sngvlr_kwh_normal_fora_ponta = 0
                    sngdesconto = 0
                    sngTar_Normal = 0
                    sngTar_Normal_Ponta = 0
                    sngTar_Normal_Fora_Ponta = 0

                    sngLivre_Desc_Dem_Prov = 0
                    sngLivre_Desc_Dem_Real = 0
                    sngLivre_Dif_Dem_Devolver = 0
                    sngLivre_Cob_Dem_Devolver = 0
                    sngLivre_Desc_Ene_Prov = 0
                    sngLivre_Desc_Ene_Real = 0
                    sngLivre_Dif_Ene_Devolver = 0
                    sngLivre_Cob_Ene_Devolver = 0

                    sngirrigante = 0
                    ' Stays False unless one of the recognised group and class or tariff cases
                    ' below matches; other invoices add nothing to either table.
                    bInserir = False

                    ' Null columns get fixed defaults, so the concatenations and conversions below
                    ' always have a value to work with.
                    strZona = Trim(IIf(IsDBNull(Dr!zona), "000", Dr!zona))
                    ' The unit code is zona, livro and conta joined without separators; e.g. 001,
                    ' 02 and 000345 give 00102000345, eleven characters, as the uc and zlc columns
                    ' allow.
                    strCodUC = Trim(IIf(IsDBNull(Dr!zona), "000", Dr!zona))
                    strCodUC = strCodUC & Trim(IIf(IsDBNull(Dr!livro), "00", Dr!livro))
                    strCodUC = strCodUC & Trim(IIf(IsDBNull(Dr!conta), "000000", Dr!conta))
                    strCpfCnpj = Trim(IIf(IsDBNull(Dr!cpf_cnpj), "", Dr!cpf_cnpj))
                    strNmCons = Trim(IIf(IsDBNull(Dr!nome_consumidor), "sem nome", Dr!nome_consumidor))
                    strCodclas = Trim(IIf(IsDBNull(Dr!codclas), "0000", Dr!codclas))
                    strDesCodclas = Trim(IIf(IsDBNull(Dr!descricao_classe), "0000", Dr!descricao_classe))
                    ' IIf evaluates both branches and returns Object, and the string defaults are
                    ' converted implicitly to the Double, Integer or Date type of the target
                    ' variable.
                    lngNumnf = IIf(IsDBNull(Dr!numnf), "0", Dr!numnf)
                    strMesAno = Trim(IIf(IsDBNull(Dr!mesano), "00/0000", Dr!mesano))
                    intMesAno_REF = IIf(IsDBNull(Dr!mesano_ref), "0", Dr!mesano_ref)
                    datDataEm = IIf(IsDBNull(Dr!dataem), "1900-01-01", Dr!dataem)
                    datDataApr = IIf(IsDBNull(Dr!dataapr), "1900-01-01", Dr!dataapr)
                    datDataVenc = IIf(IsDBNull(Dr!datavenc), "1900-01-01", Dr!datavenc)
                    datDataLeit = IIf(IsDBNull(Dr!dataleit), "1900-01-01", Dr!dataleit)
                    datDataLeitAnt = IIf(IsDBNull(Dr!dataleitant), "1900-01-01", Dr!dataleitant)
                    strGrTar = Trim(IIf(IsDBNull(Dr!ta), "01B100", Dr!ta))
                    strGrupo = Trim(IIf(IsDBNull(Dr!grupo), "B", Dr!grupo))
                    strItensServ = Trim(IIf(IsDBNull(Dr!itensserv), "", Dr!itensserv))
                    intIrrigante = IIf(IsDBNull(Dr!irrigacao_aquicultura), "0", Dr!irrigacao_aquicultura)

                    ' Only group B reads the total quantity and billed value; for group A these
                    ' stay 0 and the tariff-specific items below are used instead.
                    If strGrupo = "B" Then
                        sngqtd_kwh_A1 = BuscaVlrItem(strItensServ, "030201009")
                        sngvlr_kwh = BuscaVlrItem(strItensServ, "030202009")
                    End If

                    ' lngGrClasse comes from the first digit of codclas: 0 to 3 give 2, 4 gives 3,
                    ' 5 gives 4, 6 gives 5 (or 6 when the code starts with 64), 7 and 8 keep their
                    ' digit, and 9 gives 1 only for 9102, 9104, 9105 and 9106. E.g. 6401 gives 6,
                    ' 6201 gives 5 and 9103 stays 0; a null codclas becomes 0000 and so 2.
                    lngGrClasse = 0
                    ' A first character that is not a digit makes CDbl throw, which sends the
                    ' whole month to the Catch.
                    Select Case CDbl(Strings.Left(strCodclas, 1))
                        Case Is < 4
                            lngGrClasse = 2
                        Case 4
                            lngGrClasse = 3
                        Case 5
                            lngGrClasse = 4
                        Case 6
                            lngGrClasse = 5
                            If CDbl(Strings.Left(strCodclas, 2)) = 64 Then
                                lngGrClasse = 6
                            End If
                        Case 7
                            lngGrClasse = 7
                        Case 8
                            lngGrClasse = 8
                        Case 9
                            If strCodclas = "9102" Or strCodclas = "9104" Or strCodclas = "9105" Or strCodclas = "9106" Then
                                lngGrClasse = 1
                            End If
                    End Select

                    ' In group B only classes 4, 1 and 7 are inserted, with tipo 2, 1 and 5; group
                    ' A is chosen by tariff code, not by class.
                    lngTipo = 0
                    If strGrupo = "B" Then
                        Select Case lngGrClasse
                            Case 4 ' Irrigante
                                lngTipo = 2
                                ' The normal value prices the billed quantity at the tariff
                                ' TarifaProporcional returns for the reading period, divided by
                                ' 1000, and the discount is the billed value minus it; e.g. 500 at
                                ' a tariff of 200 gives 500 × 0.2 = 100 before Truncate, and a
                                ' billed 120 leaves 20.
                                sngtar_normal = TarifaProporcional(datDataLeitAnt, datDataLeit, "01B1011101", 3, "", 0)
                                sngvlr_kwh_normal = Truncate(sngqtd_kwh_A1 * (sngtar_normal / 1000), 2)
                                sngdesconto = sngvlr_kwh - sngvlr_kwh_normal

                                ' The irrigation item is read only in this class and only when the
                                ' invoice flag is 1; it feeds the extra tipo 6 summary row further
                                ' down.
                                If intIrrigante = 1 Then
                                    sngirrigante = BuscaValorItem(strItensServ, "9070000009", "")
                                Else
                                    sngirrigante = 0
                                End If
                                bInserir = True
                            Case 1 ' Iluminação Pública
                                lngTipo = 1
                                sngtar_normal = TarifaProporcional(datDataLeitAnt, datDataLeit, "01B1011101", 3, "", 0)
                                sngvlr_kwh_normal = Truncate(sngqtd_kwh_A1 * (sngtar_normal / 1000), 2)
                                sngdesconto = sngvlr_kwh - sngvlr_kwh_normal
                                bInserir = True
                            Case 7 ' Agua, Esgoto e Saneamento
                                lngTipo = 5
                                sngtar_normal = TarifaProporcional(datDataLeitAnt, datDataLeit, "01B3201101", 3, "", 0)
                                sngvlr_kwh_normal = Truncate(sngqtd_kwh_A1 * (sngtar_normal / 1000), 2)
                                sngdesconto = sngvlr_kwh - sngvlr_kwh_normal
                                bInserir = True
                        End Select
                    ElseIf strGrupo = "A" Then
                        ' Among group A invoices only tariffs 01AL00 and 01AX00 are handled; any
                        ' other tariff leaves bInserir False.
                        If strGrTar = "01AL00" Then
                            lngTipo = 8

                            sngLivre_Desc_Dem_Prov = BuscaVlrItem(strItensServ, "0302020051") * intMultiplicador
                            sngLivre_Desc_Dem_Real = BuscaVlrItem(strItensServ, "0302020052") * intMultiplicador
                            sngLivre_Dif_Dem_Devolver = BuscaVlrItem(strItensServ, "0302020053") * intMultiplicador
                            sngLivre_Cob_Dem_Devolver = BuscaVlrItem(strItensServ, "0302020054") * intMultiplicador

                            sngLivre_Desc_Ene_Prov = BuscaVlrItem(strItensServ, "0302020055") * intMultiplicador
                            sngLivre_Desc_Ene_Real = BuscaVlrItem(strItensServ, "0302020056") * intMultiplicador
                            sngLivre_Dif_Ene_Devolver = BuscaVlrItem(strItensServ, "0302020057") * intMultiplicador
                            sngLivre_Cob_Ene_Devolver = BuscaVlrItem(strItensServ, "0302020058") * intMultiplicador

                            ' Adds the Prov, Real and Dif items for demand and for energy and
                            ' subtracts the two Cob items; e.g. demand 10 + 5 + 2 − 3 with all
                            ' energy items 0 gives 14.
                            sngdesconto = 0
                            sngdesconto = sngdesconto + sngLivre_Desc_Dem_Prov
                            sngdesconto = sngdesconto + sngLivre_Desc_Dem_Real
                            sngdesconto = sngdesconto + sngLivre_Dif_Dem_Devolver
                            sngdesconto = sngdesconto - sngLivre_Cob_Dem_Devolver

                            sngdesconto = sngdesconto + sngLivre_Desc_Ene_Prov
                            sngdesconto = sngdesconto + sngLivre_Desc_Ene_Real
                            sngdesconto = sngdesconto + sngLivre_Dif_Ene_Devolver
                            sngdesconto = sngdesconto - sngLivre_Cob_Ene_Devolver
                            bInserir = True
                        ElseIf strGrTar = "01AX00" Then
                            lngTipo = 9
                            ' ponta and fora ponta are priced separately, each against its own
                            ' proportional tariff, and their quantities and values go to separate
                            ' detail columns.
                            sngqtd_kwh_ponta_A1 = BuscaVlrItem(strItensServ, "0302010010")
                            sngqtd_kwh_fora_ponta_A1 = BuscaVlrItem(strItensServ, "0302010011")
                            sngvlr_kwh_ponta = BuscaVlrItem(strItensServ, "0302020010")
                            sngvlr_kwh_fora_ponta = BuscaVlrItem(strItensServ, "0302020011")

                            sngtar_normal_ponta = TarifaProporcional(datDataLeitAnt, datDataLeit, "01AX011101", 3, "", 2)
                            sngtar_normal_fora_ponta = TarifaProporcional(datDataLeitAnt, datDataLeit, "01AX011102", 3, "", 2)

                            sngvlr_kwh_normal_ponta = Truncate(sngqtd_kwh_ponta_A1 * (sngtar_normal_ponta / 1000), 2)
                            sngvlr_kwh_normal_fora_ponta = Truncate(sngqtd_kwh_fora_ponta_A1 * (sngtar_normal_fora_ponta / 1000), 2)

                            ' The discount is the sum of both differences; e.g. (50 − 40) + (80 −
                            ' 75) = 15.
                            sngdesconto = sngvlr_kwh_ponta - sngvlr_kwh_normal_ponta + (sngvlr_kwh_fora_ponta - sngvlr_kwh_normal_fora_ponta)
                            bInserir = True
                        End If

                    End If

                    If bInserir Then
                        strInsert = ""
                        strInsert = strInsert & "INSERT INTO aux_exporta_subvencoes SET "
                        strInsert = strInsert & "idagente = '" & gstrEmpresa_CodRes89 & "', "
                        ' Backslashes are doubled before quotes are escaped; in the reverse order,
                        ' the backslash added before each quote would itself be doubled and the
                        ' quote would end the SQL literal.
                        strInsert = strInsert & "nome = '" & Replace(Replace(strNmCons, "\", "\\"), "'", "\'") & "', "

                        ' A numeric document of up to 11 characters goes to cpf and a longer one
                        ' to cnpj, with the other column left empty, so a 14-digit value fills
                        ' cnpj only; non-numeric values, including the empty default, leave both
                        ' empty.
                        If IsNumeric(strCpfCnpj) Then
                            strInsert = strInsert & "cpf = '" & IIf(Len(strCpfCnpj) <= 11, strCpfCnpj, "") & "', "
                            strInsert = strInsert & "cnpj = '" & IIf(Len(strCpfCnpj) > 11, strCpfCnpj, "") & "', "
                        Else
                            strInsert = strInsert & "cpf = '', "
                            strInsert = strInsert & "cnpj = '', "
                        End If

                        strInsert = strInsert & "uc = '" & strCodUC & "', "
                        ' The IBGE code is looked up from the city name BuscaNmCidade returns for
                        ' the invoice's zone.
                        strInsert = strInsert & "ibge = '" & BuscaIbge(0, "", BuscaNmCidade(strZona, "", 0)) & "', "
                        strInsert = strInsert & "grupo = '" & strGrupo & "', "
                        strInsert = strInsert & "classe = '" & lngGrClasse & "', "
                        strInsert = strInsert & "tipo = '" & lngTipo & "', "
                        ' strMesAno is read as MM/yyyy: the last four characters give the year and
                        ' the first two the month.
                        strInsert = strInsert & "ano = '" & Strings.Right(strMesAno, 4) & "', "
                        strInsert = strInsert & "mes = '" & Strings.Left(strMesAno, 2) & "', "
                        ' The summary row stores the absolute discount, so −20.5 becomes 20.5,
                        ' while the detail row keeps the sign; Replace swaps a comma decimal
                        ' separator from the current culture for the dot SQL needs.
                        strInsert = strInsert & "desconto= " & Replace(sngdesconto * IIf(sngdesconto < 0, -1, 1), ",", ".")

                        objEXECAtualizaBancoDados.QUERY_NAME = strInsert
                        repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

                        ' A second summary row with tipo 6 carries the irrigation value, but only
                        ' when the flag is 1 and the value is nonzero; sngirrigante is set only in
                        ' the class 4 branch, so other invoices never produce this row.
                        If intIrrigante = 1 And sngirrigante <> 0 Then

                            strInsert = ""
                            strInsert = strInsert & "INSERT INTO aux_exporta_subvencoes SET "
                            strInsert = strInsert & "idagente = '" & gstrEmpresa_CodRes89 & "', "
                            strInsert = strInsert & "nome = '" & Replace(Replace(strNmCons, "\", "\\"), "'", "\'") & "', "

                            If IsNumeric(strCpfCnpj) Then
                                strInsert = strInsert & "cpf = '" & IIf(Len(strCpfCnpj) <= 11, strCpfCnpj, "") & "', "
                                strInsert = strInsert & "cnpj = '" & IIf(Len(strCpfCnpj) > 11, strCpfCnpj, "") & "', "
                            Else
                                strInsert = strInsert & "cpf = '', "
                                strInsert = strInsert & "cnpj = '', "
                            End If

                            strInsert = strInsert & "uc = '" & strCodUC & "', "
                            strInsert = strInsert & "ibge = '" & BuscaIbge(0, "", BuscaNmCidade(strZona, "", 0)) & "', "
                            strInsert = strInsert & "grupo = '" & strGrupo & "', "
                            strInsert = strInsert & "classe = '" & lngGrClasse & "', "
                            strInsert = strInsert & "tipo = '" & 6 & "', "
                            strInsert = strInsert & "ano = '" & Strings.Right(strMesAno, 4) & "', "
                            strInsert = strInsert & "mes = '" & Strings.Left(strMesAno, 2) & "', "
                            strInsert = strInsert & "desconto = " & Replace(sngirrigante * IIf(sngirrigante < 0, -1, 1), ",", ".")

                            objEXECAtualizaBancoDados.QUERY_NAME = strInsert
                            repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

                        End If

                        ' Each inserted invoice gets exactly one detail row holding every
                        ' intermediate value, with zeros for those its branch did not compute; the
                        ' primary key is numero_fatura plus mes_ano, so the database rejects a
                        ' second invoice with the same number and month.
                        strInsert = ""
                        strInsert = strInsert & "INSERT INTO aux_exporta_subvencoes_det SET "
                        strInsert = strInsert & "numero_fatura = " & lngNumnf & ", "
                        strInsert = strInsert & "mes_ano = '" & strMesAno & "', "
                        strInsert = strInsert & "zlc = '" & strCodUC & "', "
                        strInsert = strInsert & "qtd_kwh = " & Replace(sngqtd_kwh_A1, ",", ".") & ", "
                        strInsert = strInsert & "qtd_kwh_ponta = " & Replace(sngqtd_kwh_ponta_A1, ",", ".") & ", "
                        strInsert = strInsert & "qtd_kwh_fora_ponta = " & Replace(sngqtd_kwh_fora_ponta_A1, ",", ".") & ", "
                        strInsert = strInsert & "vlr_kwh = " & Replace(sngvlr_kwh, ",", ".") & ", "
                        strInsert = strInsert & "vlr_kwh_ponta = " & Replace(sngvlr_kwh_ponta, ",", ".") & ", "
                        strInsert = strInsert & "vlr_kwh_fora_ponta = " & Replace(sngvlr_kwh_fora_ponta, ",", ".") & ", "
                        strInsert = strInsert & "tar_normal = " & Replace(sngTar_Normal, ",", ".") & ", "
                        strInsert = strInsert & "tar_normal_ponta = " & Replace(sngTar_Normal_Ponta, ",", ".") & ", "
                        strInsert = strInsert & "tar_normal_fora_ponta = " & Replace(sngTar_Normal_Fora_Ponta, ",", ".") & ", "
                        strInsert = strInsert & "vlr_kwh_normal = " & Replace(sngvlr_kwh_normal, ",", ".") & ", "
                        strInsert = strInsert & "vlr_kwh_normal_ponta = " & Replace(sngvlr_kwh_normal_ponta, ",", ".") & ", "
                        strInsert = strInsert & "vlr_kwh_normal_fora_ponta = " & Replace(sngvlr_kwh_normal_fora_ponta, ",", ".") & ", "
                        strInsert = strInsert & "desconto = " & Replace(sngdesconto, ",", ".") & ", "
                        strInsert = strInsert & "irrigante = " & Replace(sngirrigante, ",", ".") & ", "
                        strInsert = strInsert & "livre_desc_dem_prov = " & Replace(sngLivre_Desc_Dem_Prov, ",", ".") & ", "
                        strInsert = strInsert & "livre_desc_dem_real = " & Replace(sngLivre_Desc_Dem_Real, ",", ".") & ", "
                        strInsert = strInsert & "livre_dif_dem_devolver = " & Replace(sngLivre_Dif_Dem_Devolver, ",", ".") & ", "
                        strInsert = strInsert & "livre_cob_dem_devolver = " & Replace(sngLivre_Cob_Dem_Devolver, ",", ".") & ", "
                        strInsert = strInsert & "livre_desc_ene_prov = " & Replace(sngLivre_Desc_Ene_Prov, ",", ".") & ", "
                        strInsert = strInsert & "livre_desc_ene_real = " & Replace(sngLivre_Desc_Ene_Real, ",", ".") & ", "
                        strInsert = strInsert & "livre_dif_ene_devolver = " & Replace(sngLivre_Dif_Ene_Devolver, ",", ".") & ", "
                        strInsert = strInsert & "livre_cob_ene_devolver = " & Replace(sngLivre_Cob_Ene_Devolver, ",", ".") & ", "
                        strInsert = strInsert & "dt_leit_atual = '" & VB6.Format(datDataLeit, "yyyy-MM-dd") & "', "
                        strInsert = strInsert & "dt_leit_anterior = '" & VB6.Format(datDataLeitAnt, "yyyy-MM-dd") & "', "
                        strInsert = strInsert & "classe = '" & strCodclas & "', "
                        strInsert = strInsert & "des_classe = '" & Replace(Replace(strDesCodclas, "\", "\\"), "'", "\'") & "', "
                        strInsert = strInsert & "grupo = '" & strGrupo & "', "
                        strInsert = strInsert & "gr_tar = '" & strGrTar & "' "
                        objEXECAtualizaBancoDados.QUERY_NAME = strInsert
                        repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)
                    End If


                    ' Advances the progress bar for every row read, whether or not anything was
                    ' inserted.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " " & Strings.Right(alngAnoMes, 2) & "/" & Strings.Left(alngAnoMes, 4) & " ")
                Next
            End If

        Catch ex As Exception
            ' If any query or conversion throws, the message names this routine and the rest of
            ' this month's rows are skipped, while cmdProcessar_Click goes on to the next month.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: Processar" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving the start picker resets the end to 31 December of the start year, so any other end
    ''' date has to be chosen afterwards; the file name is then rebuilt.
    ''' </summary>
    Private Sub dtpDe_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpDe.Leave
        Try

            dtpAte.Value = CDate("31/12/" & Year(dtpDe.Value))
            NomeArquivo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: dtpDe_Leave" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Esc acts as the close button and Enter goes to TabEnter; if KeyAscii ends as 0, the key is
    ''' marked handled so it goes no further.
    ''' </summary>
    Private Sub frmExportaSubvencoes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: frmExportaSubvencoes_KeyPress" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmExportaSubvencoes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' Assigned before the pickers are set, because setting them raises ValueChanged, which
            ' calls NomeArquivo, and that appends this extension.
            sExtensao = ".CSV"

            ' Defaults to the whole current year, from 1 January to 31 December.
            dtpDe.Value = CDate("01/01/" & Year(Now))
            dtpAte.Value = CDate("31/12/" & Year(dtpDe.Value))

            ' This full path is replaced straight away by NomeArquivo, which uses the folder from
            ' fbdsubvencao or the program folder.
            istrNmArq = My.Application.Info.DirectoryPath & "\CDE" & gstrEmpresa_CodRes89 & "_" & VB6.Format(dtpDe.Value, "YYYYMM") & "_" & VB6.Format(dtpAte.Value, "YYYYMM") & sExtensao

            txtArquivo.Text = istrNmArq
            NomeArquivo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: frmExportaSubvencoes_Load" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmExportaSubvencoes_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Whatever the dialog returns, NomeArquivo then reads SelectedPath, and an empty path falls
    ''' back to the program folder.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try

            fbdsubvencao.ShowDialog()
            NomeArquivo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdArquivo_Click" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds txtArquivo as folder plus name plus extension, so the box always reflects the
    ''' chosen folder and both picker months.
    ''' </summary>
    Private Sub NomeArquivo()
        Try

            Dim Invertida As String
            Dim PosicaoDaContraBarra As Integer
            Dim Segmento As String
            Dim strMesAno As String
            Dim lngAnoReferencia As Integer

            If fbdsubvencao.SelectedPath = "" Then
                txtArquivo.Text = My.Application.Info.DirectoryPath & "\"
            Else
                txtArquivo.Text = fbdsubvencao.SelectedPath + "\"
            End If

            istrNmArq = "CDE" & gstrEmpresa_CodRes89 & "_" & VB6.Format(dtpDe.Value, "YYYYMM") & "_" & VB6.Format(dtpAte.Value, "YYYYMM")

            ' Reversing the text makes InStr find the last backslash, and Mid from there, reversed
            ' back, keeps the folder with its trailing backslash; the text ends in a backslash
            ' here, so the position is 1 and X\Y\ stays whole before the name and .CSV are
            ' appended.
            Invertida = StrReverse(txtArquivo.Text)

            PosicaoDaContraBarra = InStr(Invertida, "\")

            Segmento = Mid(Invertida, PosicaoDaContraBarra)

            txtArquivo.Text = StrReverse(Segmento) & istrNmArq & sExtensao
            ' Processes pending window messages so the new text is shown at once, even when this
            ' runs inside another handler.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: NomeArquivo" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Either picker change rebuilds the name, so it always shows the current yyyyMM pair.
    ''' </summary>
    Private Sub dtpDe_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDe.ValueChanged
        NomeArquivo()
    End Sub

    Private Sub dtpAte_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAte.ValueChanged
        NomeArquivo()
    End Sub
    ''' <summary>
    ''' Enables or disables every action control and both pickers together; callers pass False
    ''' before long work and True once it finishes.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try


            cmdExporta.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo
            dtpDe.Enabled = ablnModo
            dtpAte.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo
            chkConferencia.Enabled = ablnModo

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: LigDes" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops and recreates both working tables with fixed schemas; the summary table is indexed on
    ''' uc, ano and mes, and every numeric column of the detail table is double(15,2).
    ''' </summary>
    Private Sub CriaTabelas()
        Try

            Dim strSQL As String = ""

            strSQL = "DROP TABLE IF EXISTS aux_exporta_subvencoes"

            objEXECAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

            strSQL = "CREATE TABLE aux_exporta_subvencoes ("
            strSQL = strSQL & "idagente varchar(4) DEFAULT '',"
            strSQL = strSQL & "nome VARCHAR(255) DEFAULT '',"
            strSQL = strSQL & "cpf VARCHAR(20) DEFAULT '',"
            strSQL = strSQL & "cnpj VARCHAR(20) DEFAULT '',"
            strSQL = strSQL & "uc VARCHAR(11) DEFAULT '',"
            strSQL = strSQL & "ibge INT(11) DEFAULT 0,"
            strSQL = strSQL & "grupo CHAR(1) DEFAULT '',"
            strSQL = strSQL & "classe INT(11) DEFAULT 0,"
            strSQL = strSQL & "tipo INT(11) DEFAULT 0,"
            strSQL = strSQL & "ano INT(11) DEFAULT 0,"
            strSQL = strSQL & "mes INT(11) DEFAULT 0,"
            ' DOUBLE(15,2) makes the database keep two decimals of each inserted discount.
            strSQL = strSQL & "desconto DOUBLE (15,2) DEFAULT 0.00,"
            strSQL = strSQL & "KEY idxuc (uc),"
            strSQL = strSQL & "KEY idxano (ano),"
            strSQL = strSQL & "KEY idxmes (mes))"

            objEXECAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

            strSQL = ""

            strSQL = "DROP TABLE IF EXISTS aux_exporta_subvencoes_det"

            objEXECAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

            strSQL = "CREATE TABLE aux_exporta_subvencoes_det ("
            strSQL = strSQL & "numero_fatura double DEFAULT 0,"
            strSQL = strSQL & "mes_ano varchar(7) DEFAULT '',"
            strSQL = strSQL & "zlc varchar(11) DEFAULT '',"
            strSQL = strSQL & "qtd_kwh double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "qtd_kwh_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "qtd_kwh_fora_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "vlr_kwh double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "vlr_kwh_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "vlr_kwh_fora_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "tar_normal double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "tar_normal_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "tar_normal_fora_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "vlr_kwh_normal double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "vlr_kwh_normal_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "vlr_kwh_normal_fora_ponta double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "desconto double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "irrigante double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_desc_dem_prov double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_desc_dem_real double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_dif_dem_devolver double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_cob_dem_devolver double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_desc_ene_prov double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_desc_ene_real double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_dif_ene_devolver double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "livre_cob_ene_devolver double(15,2) DEFAULT 0.00, "
            strSQL = strSQL & "dt_leit_atual date,"
            strSQL = strSQL & "dt_leit_anterior date,"
            strSQL = strSQL & "classe varchar(4) DEFAULT '',"
            strSQL = strSQL & "des_classe varchar(255) DEFAULT '',"
            strSQL = strSQL & "grupo char(1) DEFAULT '',"
            strSQL = strSQL & "gr_tar varchar(6) DEFAULT '',"
            ' The composite key allows one detail row per invoice number and month, which matches
            ' one insert per invoice in Processar.
            strSQL = strSQL & "PRIMARY KEY (numero_fatura,mes_ano))"

            objEXECAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioEXECAtualizaBancoDados.Execute(objEXECAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: CriaTabelas" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        ' Declared outside the Try so the Catch can close a file left open by a failure
        ' mid-export; a value of 0 means no file was opened.
        Dim loop_x_file As Short
        Try
            Dim strLinha As String

            Dim strSQL As String
            Dim bDifLigDesModelos As Boolean

            Dim i As Integer
            Dim strModelo_subvencao As String


            If Trim(txtArquivo.Text) = "" Then
                MsgBox("Você deve selecionar um local e o nome do arquivo que deseja gravar!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                Exit Sub
            End If

            LigDes(False)

            If Trim(txtArquivo.Text) <> "" Then
                ' Unchecked exports the summary table and checked exports the detail table; both
                ' branches write the file in the same way.
                If chkConferencia.CheckState = CheckState.Unchecked Then

                    ' Sorted by grupo, uc, ano and mes so that each unit's months come together,
                    ' in order.
                    strSQL = "SELECT * FROM aux_exporta_subvencoes ORDER BY grupo ASC, uc ASC, ano ASC, mes ASC "

                    objAtualizaBancoDados.QUERY_NAME = strSQL
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' With no rows, no file is created and no message is shown.
                    If dt.Rows.Count > 0 Then
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " Gerando Arquivo ")
                        ' FreeFile supplies an unused file number, and OpenMode.Output creates the
                        ' file or overwrites an existing one.
                        loop_x_file = FileSystem.FreeFile()
                        FileSystem.FileOpen(loop_x_file, txtArquivo.Text, OpenMode.Output)
                        strLinha = ""
                        ' The header lists column names in table order, each followed by a
                        ' semicolon, so every line, header included, ends with ';'.
                        For Each Dc As DataColumn In dt.Columns
                            strLinha = strLinha & IIf(IsDBNull(Dc.ColumnName), "", Dc.ColumnName) & ";"
                        Next
                        FileSystem.PrintLine(loop_x_file, strLinha)
                        For Each drwTotal As DataRow In dt.Rows
                            strLinha = ""
                            i = 0
                            For Each drwTotal_det As DataColumn In dt.Columns
                                ' Null cells become empty strings; other values are converted with
                                ' the current culture, so decimals here may carry a comma, unlike
                                ' the dot used in the inserts.
                                strLinha = strLinha & IIf(IsDBNull(drwTotal(i)), "", drwTotal(i)) & ";"
                                i = i + 1
                            Next
                            FileSystem.PrintLine(loop_x_file, strLinha)
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo ")
                        Next
                        FileSystem.FileClose(loop_x_file)

                        MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

                    End If

                Else

                    ' mes_ano is MM/yyyy, so RIGHT 4 plus LEFT 2 forms yyyyMM and sorts months
                    ' chronologically within each zlc; sorting on mes_ano itself would put every
                    ' year's January first.
                    strSQL = "SELECT * FROM aux_exporta_subvencoes_det ORDER BY grupo ASC, zlc ASC, CONCAT(RIGHT(mes_ano,4),LEFT(mes_ano,2)) ASC "

                    objAtualizaBancoDados.QUERY_NAME = strSQL
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt.Rows.Count > 0 Then
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " Gerando Arquivo ")
                        loop_x_file = FileSystem.FreeFile()
                        FileSystem.FileOpen(loop_x_file, txtArquivo.Text, OpenMode.Output)
                        strLinha = ""
                        For Each Dc As DataColumn In dt.Columns
                            strLinha = strLinha & IIf(IsDBNull(Dc.ColumnName), "", Dc.ColumnName) & ";"
                        Next
                        FileSystem.PrintLine(loop_x_file, strLinha)
                        For Each drwTotal As DataRow In dt.Rows
                            strLinha = ""
                            i = 0
                            For Each drwTotal_det As DataColumn In dt.Columns
                                strLinha = strLinha & IIf(IsDBNull(drwTotal(i)), "", drwTotal(i)) & ";"
                                i = i + 1
                            Next
                            FileSystem.PrintLine(loop_x_file, strLinha)
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo ")
                        Next
                        FileSystem.FileClose(loop_x_file)

                        MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

                    End If

                End If

            Else
                MsgBox("Você precisa selecionar o caminho e o arquivo para exportação!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

            LigDes(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description & " - Rotina: cmdExporta_Click" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Closes the file if a failure happened after it was opened, then gives the controls
            ' back to the user.
            If loop_x_file <> 0 Then FileSystem.FileClose(loop_x_file)
            LigDes(True)
        End Try
    End Sub
End Class
