' Builds a per-month, per-class summary of energy invoices for one year and a month range, shows
' it in the mfgdados grid with totals and TUSD/TE averages, and prints it through a Crystal
' report. Load creates the session's AUX_MEDIA_TUSD table. Processar runs MontaGrade, MontaRel and
' AdicionaTabela in that order: the grid is emptied, filled from the nf query, then copied row by
' row into AUX_MEDIA_TUSD. Imprimir reads that table back in lPrint, so it prints whatever the
' last Processar stored. AdicionaGrade is the one place where invoice figures enter the grid,
' keyed and accumulated by the Ordem code in column 0, and every later step reads the grid's
' formatted text back as numbers.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio


Partial Public Class frmRelMediaTusd
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' First month of the dry period, read from configuration on Load. MontaRel treats an invoice
    ''' as dry period when its reading month lies between this value and iintMesFimPerSeco, both
    ''' included.
    ''' </summary>
    Private iintMesIniPerSeco As Short
    ''' <summary>
    ''' Set on Load to the start month plus 6. It does not wrap past December: a start of 8 gives 8
    ''' to 14, so only August to December match.
    ''' </summary>
    Private iintMesFimPerSeco As Short
    ''' <summary>
    ''' Column width spec for the printed layout, one pipe-separated entry per column, set in
    ''' ImprimeRel.
    ''' </summary>
    Private istrTamCol As String
    ''' <summary>
    ''' Pipe-separated captions, one for each width in istrTamCol, set in ImprimeRel.
    ''' </summary>
    Private istrCabCol As String
    ''' <summary>
    ''' Mês/Ano of the grid row being read in ImprimeRel. A change from the previous row closes a
    ''' subtotal group.
    ''' </summary>
    Private istrGruMes As String

    ''' <summary>
    ''' Invoice rows returned by the nf query in MontaRel. lPrint declares its own local dt and dt1,
    ''' which hide these fields inside it.
    ''' </summary>
    Private dt As DataTable
    Private dt1 As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    ''' <summary>
    ''' Text copy of every sorted grid row, built at the end of MontaRel with one column per grid
    ''' column.
    ''' </summary>
    Private dt99 As DataTable

    ''' <summary>
    ''' Entity/repository pair used for statements that return rows, through Consultar.
    ''' </summary>
    Dim objAtualizacaoBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Second pair, used with Execute for statements that change AUX_MEDIA_TUSD: create, delete,
    ''' insert and drop.
    ''' </summary>
    Dim objExecAtualizacaoBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Company logo and address fields filled by sDadosEmpresa in lPrint. The text fields are
    ''' passed to the report as parameters.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String

    Dim bValidacao As Boolean

    ''' <summary>
    ''' Closing the form raises FormClosed, which drops AUX_MEDIA_TUSD.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disables the inputs while the report is built. lPrint opens the viewer modally, so the
    ''' controls come back only after the viewer is closed, or right away when there is nothing to
    ''' print.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try

            LigDes(False)

            lPrint("rptMediaTusd")

            LigDes(True)

        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: cmdImprimir_Click")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Checks the month range, then rebuilds the grid, fills it and stores its rows in
    ''' AUX_MEDIA_TUSD. AdicionaTabela has no handler of its own, so its exceptions land in the
    ''' Catch here, which shows the message and restores the controls and cursor.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            Dim i As Short
            Dim bTestaMes As Boolean
            With cmbMesIni
                For i = 0 To .Items.Count - 1
                    ' The start month is converted with CInt and compared with the end month item.
                    ' Under Option Strict Off the right side is converted to a number too, so 10
                    ' counts as greater than 9 instead of being compared as text.
                    If CInt(GetItemString(cmbMesIni, .SelectedIndex)) > GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) Then bTestaMes = True

                Next i
            End With
            ' Stops before touching the grid or the table when the start is after the end, so the
            ' previous result stays on screen.
            If bTestaMes = True Then
                MsgBox("Período inicial maior que período final!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                cmbMesIni.Focus()
                Exit Sub
            End If
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Call LigDes(False)
            ' The order matters. MontaGrade empties the grid so AdicionaGrade starts with no keys.
            ' MontaRel clears AUX_MEDIA_TUSD and fills the grid. AdicionaTabela then copies the
            ' finished grid into the now empty table.
            Call MontaGrade()
            Call MontaRel()
            AdicionaTabela()
            Call LigDes(True)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: cmdProcessar_Click")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call LigDes(True)
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Finally

        End Try
    End Sub
    Private Sub frmRelMediaTusd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The year box starts at the current year. The month combos start at their first and
            ' last items, and the matricula combo at its first item.
            txtAno.Text = Year(Now)
            cmbMesIni.SelectedIndex = 0
            cmbMatricula.SelectedIndex = 0
            cmbMesFim.SelectedIndex = cmbMesFim.Items.Count - 1
            ' Val yields 0 when the setting text is empty or not numeric. The dry period then
            ' becomes months 0 to 6, which in practice means January to June by reading month.
            iintMesIniPerSeco = Val(GetConfig("mes.ini.periodo.seco"))
            iintMesFimPerSeco = iintMesIniPerSeco + 6
            ' Draws the header row so the grid is not blank before the first Processar.
            MontaGrade()


            ' Creates the print table only if it is absent, TEMPORARY so that each workstation's session
            ' has its own. It is dropped again in FormClosed.
            sCriaTabelaAuxiliar()

        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: frmRelMediaTusd_Load")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Resets the grid to its header row and 17 columns (0 to 16). Column 0 holds the Ordem key and
    ''' 1 the class name. Columns 2 to 4 hold kWh, value and tariff. Columns 5 to 7 hold the TUSD
    ''' rate, percentage and value, and 8 to 10 the same for TE. Column 11 holds Mês/Ano, and 12 to
    ''' 16 reactive, demand, ICMS, PIS and COFINS. All other methods use these indexes, so moving a
    ''' column means changing AdicionaGrade, MontaRel, ImprimeRel and AdicionaTabela together.
    ''' </summary>
    Private Sub MontaGrade()
        Try
            With mfgdados
                .Clear()
                ' Keeps only the header row, so data rows start at index 1, which every loop over
                ' the grid assumes.
                .Rows = 1
                .set_ColWidth(0, 1000)
                .set_ColWidth(1, 1900)
                .set_ColWidth(2, 1020)
                .set_ColWidth(3, 1020)
                .set_ColWidth(4, 1020)
                .set_ColWidth(5, 1020)
                .set_ColWidth(6, 1020)
                .set_ColWidth(7, 1020)
                .set_ColWidth(8, 1020)
                .set_ColWidth(9, 1020)
                .set_ColWidth(10, 1020)
                .set_ColWidth(11, 750)
                .set_ColWidth(12, 1020)
                .set_ColWidth(13, 1020)
                .set_ColWidth(14, 1020)
                .set_ColWidth(15, 1020)
                .set_ColWidth(16, 1020)
                .set_TextMatrix(0, 0, "Ordem")
                .set_TextMatrix(0, 1, "Classe")
                .set_TextMatrix(0, 2, "kWh")
                .set_TextMatrix(0, 3, "Vlr kWh")
                .set_TextMatrix(0, 4, "Tarifa")
                .set_TextMatrix(0, 5, "Tusd")
                .set_TextMatrix(0, 6, "%")
                .set_TextMatrix(0, 7, "Valor")
                .set_TextMatrix(0, 8, "Te")
                .set_TextMatrix(0, 9, "%")
                .set_TextMatrix(0, 10, "Valor")
                .set_TextMatrix(0, 11, "Mês/Ano")
                .set_TextMatrix(0, 12, "Reativo")
                .set_TextMatrix(0, 13, "Demanda")
                .set_TextMatrix(0, 14, "Icms")
                .set_TextMatrix(0, 15, "Pis")
                .set_TextMatrix(0, 16, "Cofins")

            End With

            ' Lets the form repaint the cleared grid before the long MontaRel run starts.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: MontaGrade")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Loads the invoices for the period and turns each one into one or more grid rows through
    ''' AdicionaGrade, depending on its tariff group and class. It then fills the TUSD and TE value
    ''' columns, the totals and the averages, sorts the grid and copies it to dt99. On failure it
    ''' shows the error and calls MontaGrade, so the grid is emptied instead of left half filled.
    ''' </summary>
    Private Sub MontaRel()
        Try
            Dim iintPeriodoIni As Integer
            Dim iintPeriodoFim As Integer
            Dim istrTipoFornec As String
            Dim istrCdClasse As String
            Dim istrOrdem As String
            Dim istrDsClasse As String
            Dim idblTusdS As Double
            Dim idblValorTusd As Double
            Dim idblTeS As Double
            Dim idblTeT As Double
            Dim idblValorTe As Double
            Dim idblCons1R As Double
            Dim idblVlr1R As Double
            Dim idblCons2R As Double
            Dim idblVlr2R As Double
            Dim istrTipo As String
            Dim iintLaco As Short
            Dim istrCdTipoServ As String
            Dim istrDsTipoServ As String
            Dim istrMesAno As String
            Dim idblkVArh As Double
            Dim idblkW As Double
            Dim strsql As String


            With mfgdados
                ' Stops repainting during the cell writes of the loop. Redraw is switched back on
                ' before sorting, and also in the Catch.
                .Redraw = False
            End With
            lblInfo.Text = " Carregando as faturas, aguarde... "
            lblInfo.Refresh()


            ' The year text and the month item are joined as text and then converted to a number:
            ' 2024 and 03 give 202403, the same YYYYMM shape the query builds from mesano. A
            ' one-digit month item would give 20243, so the items must carry two digits.
            iintPeriodoIni = txtAno.Text & GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)
            iintPeriodoFim = txtAno.Text & GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)

            ' Totals are reset so the accumulation loop below starts from zero. The comma decimals
            ' match the number format used by the grid cells.
            txtTotalkWh.Text = "0"
            txtTotalVlrkWh.Text = "0,00"
            txtTotalTUSD.Text = "0,00"
            txtTotalTE.Text = "0,00"
            txtTotalVlrkW.Text = "0,00"
            txtTotalVlrkVArh.Text = "0,00"
            txtTotalIcms.Text = "0,00"
            txtTotalPis.Text = "0,00"
            txtTotalCofins.Text = "0,00"
            txtMediaTUSD.Text = "0,0000000000"
            txtMediaTE.Text = "0,0000000000"

            System.Windows.Forms.Application.DoEvents()


            strsql = ""
            ' AUX_MEDIA_TUSD is emptied before the query, so AdicionaTabela inserts into a clean
            ' table. If MontaRel fails or finds no invoices, the grid ends empty, the table stays
            ' empty, and Imprimir reports that there are no records.
            strsql = "DELETE FROM AUX_MEDIA_TUSD"

            objExecAtualizacaoBancoDados.QUERY_NAME = strsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizacaoBancoDados)

            strsql = ""

            '' filtra itens de serviço
            strsql = strsql & "SELECT `nf`.`numnf`, "
            ' Only these seven nf columns are read. The joins below serve the filters.
            strsql = strsql & "       `nf`.`mesano`, "
            strsql = strsql & "       `nf`.`ta`, "
            strsql = strsql & "       `nf`.`codclas`, "
            strsql = strsql & "       `nf`.`itensserv`, "
            strsql = strsql & "       `nf`.`dataleitant`, "
            strsql = strsql & "       `nf`.`dataleit` "

            strsql = strsql & "  FROM `nf` "
            ' MySQL index hint that limits which nf indexes the optimizer may use when resolving
            ' the joins.
            strsql = strsql & " FORCE INDEX FOR JOIN (`keyflgst`, `keymesanoref`, `keymesano`, `keycons`, `keyzona`, `keylivro`, `keyconta`, `keyclasse`, `keydatapag`, `keygrupo`, `idx_numnf`) "
            strsql = strsql & " LEFT JOIN `uc_faturamento` `uca` ON `uca`.`id` = nf.`unid_id` AND nf.`grupo` = 'A' "
            strsql = strsql & " LEFT JOIN `uc_faturamento` `ucb` ON `ucb`.`id` = nf.`unid_id` AND nf.`grupo` = 'B' "
            strsql = strsql & " LEFT JOIN `consum` ON `consum`.`consreg` = nf.`cons_id` "
            strsql = strsql & " LEFT JOIN `classe` ON `classe`.`codigo` = nf.`codclas` "
            ' Excludes classes whose code starts with 8 and tariff codes containing AL. It keeps
            ' invoices whose mesano, rearranged as year then month, lies in the period. For a
            ' mesano such as 03/2024, RIGHT 4 gives 2024 and LEFT 2 gives 03, so the value
            ' compared is 202403.
            strsql = strsql & " WHERE 1 = 1 AND left(nf.`codclas`,1) <> 8  AND  `nf`.`ta` not like '%AL%' AND (CONCAT(RIGHT(`nf`.`mesano`,4),LEFT(`nf`.`mesano`,2))+0 >= " & iintPeriodoIni & " AND "
            strsql = strsql & "        CONCAT(RIGHT(`nf`.`mesano`,4),LEFT(`nf`.`mesano`,2))+0 <= " & iintPeriodoFim & ") "

            ' Cancelled invoices (flgst C) still count when datast is after the last day of their
            ' billing month. For mesano 02/2024 the limit is 2024-02-29, so an invoice cancelled
            ' on 2024-03-05 stays in.
            strsql = strsql & "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > CONCAT(right(`nf`.`mesano`,4),'-',left(`nf`.`mesano`,2),'-',DAY(LAST_DAY(CONCAT(right(`nf`.`mesano`,4),'-',left(`nf`.`mesano`,2),'-01')))))) "

            ' Associados keeps consumers with matricula above zero and Não Associados those at
            ' zero or below. Any other choice adds no filter. Because the test sits in WHERE, an
            ' invoice with no matching consum row is dropped by either filter, since its matricula
            ' is NULL.
            If cmbMatricula.Text = "Associados" Then
                strsql = strsql & "  AND consum.matricula >0 "
            ElseIf cmbMatricula.Text = "Não Associados" Then
                strsql = strsql & "   AND consum.matricula <=0 "
            End If
            ' Newest readings come first. AdicionaGrade sets a row's tariff, TUSD, TE and
            ' percentages only when it creates the row. So for each month and class, the invoice
            ' with the latest dataleitant (then dataleit) supplies those columns.
            strsql = strsql & " ORDER BY nf.dataleitant DESC, dataleit DESC  "

            objAtualizacaoBancoDados.QUERY_NAME = strsql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizacaoBancoDados)

            ' When no invoice matches, nothing below runs: the totals keep the zeros set above and
            ' the grid keeps only its header.
            If dt.Rows.Count > 0 Then
                dt99 = New DataTable
                dt99.Columns.Add("table1", GetType(String))
                dt99.Columns.Add("table2", GetType(String))
                dt99.Columns.Add("table3", GetType(String))
                dt99.Columns.Add("table4", GetType(String))
                dt99.Columns.Add("table5", GetType(String))
                dt99.Columns.Add("table6", GetType(String))
                dt99.Columns.Add("table7", GetType(String))
                dt99.Columns.Add("table8", GetType(String))
                dt99.Columns.Add("table9", GetType(String))
                dt99.Columns.Add("table10", GetType(String))
                dt99.Columns.Add("table11", GetType(String))
                dt99.Columns.Add("table12", GetType(String))
                dt99.Columns.Add("table13", GetType(String))
                dt99.Columns.Add("table14", GetType(String))
                dt99.Columns.Add("table15", GetType(String))
                dt99.Columns.Add("table16", GetType(String))
                dt99.Columns.Add("table17", GetType(String))

                ' Called once before the loop with the row count, then once per invoice with 1
                ' after the row is handled.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count)
                For Each row As DataRow In dt.Rows

                    ' Null columns get defaults. A missing ta becomes 01B100, which the group test
                    ' below treats as group B. A missing codclas becomes 0, which lands in the
                    ' Industrial branch because its first digit is below 4.
                    istrCdTipoServ = Trim(IIf(IsDBNull(row("numnf")) = True, "", row("numnf")))
                    istrMesAno = Trim(IIf(IsDBNull(row("mesano")) = True, "", row("mesano")))
                    istrTipo = Trim(IIf(IsDBNull(row("ta")) = True, "01B100", row("ta")))
                    istrCdClasse = Trim(IIf(IsDBNull(row("codclas")) = True, "0", row("codclas")))
                    istrDsTipoServ = Trim(IIf(IsDBNull(row("itensserv")) = True, "", row("itensserv")))

                    ' Missing reading dates fall back to 1900-01-01. Such an invoice has reading
                    ' month 1 for the dry period test, and those dates are also what
                    ' TarifaProporcional receives.
                    Dim dataleit As DateTime = CDate(IIf(IsDBNull(row("dataleitant")) = True, "1900-01-01", row("dataleitant")))
                    Dim datault As DateTime = CDate(IIf(IsDBNull(row("dataleit")) = True, "1900-01-01", row("dataleit")))
                    Dim dMES As Short = Month(datault)


                    ' Dry period when the month of the current reading date lies between the two
                    ' configured bounds, both included. With a start of 5, months 5 to 11 qualify.
                    ' The flag only changes the tariff codes used for group A seasonal invoices.
                    Dim isPerSeco As Boolean = ((dMES >= iintMesIniPerSeco) And (dMES <= iintMesFimPerSeco))


                    ' The third character of ta selects the group. B takes the branch below, and
                    ' any other character is handled in the Else as group A.
                    If Mid(istrTipo, 3, 1) = "B" Then
                        '********************
                        '* Baixa - Simples.....
                        '********************

                        idblValorTe = BuscaVlrItem(istrDsTipoServ, "0302020012")
                        ' The first and last characters of the class code are compared as numbers
                        ' under Option Strict Off. Classes starting with 9 and ending in 4, 5 or 6
                        ' are split into six band rows. Other classes starting with 9 form one
                        ' Residencial Normal row.
                        If Strings.Left(istrCdClasse, 1) = 9 Then
                            If (Strings.Right(istrCdClasse, 1) = 4 Or Strings.Right(istrCdClasse, 1) = 5 Or Strings.Right(istrCdClasse, 1) = 6) Then

                                ' Vlr1R is the sum of two item values, each counted only when
                                ' positive: 10 and -3 give 10. The seasonal group A branch counts
                                ' any non-zero value, giving 7 for the same pair.
                                idblVlr1R = 0
                                idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030009")
                                If idblVlr2R > 0 Then idblVlr1R = idblVlr2R
                                idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030010")
                                If idblVlr2R > 0 Then idblVlr1R = idblVlr1R + idblVlr2R

                                idblkW = BuscaVlrItem(istrDsTipoServ, "0302020029")
                                idblkVArh = BuscaVlrItem(istrDsTipoServ, "0302020030")

                                ' One grid row per band, numbered 1 to 6, all from the same
                                ' invoice. Ordem joins the month prefix with 901 to 906, so mesano
                                ' 03/2024 and band 1 give 03901, and each band accumulates
                                ' separately per month. Item codes end in the loop index 0 to 5,
                                ' while tariff codes end in the band number 1 to 6.
                                For iintLaco = 0 To 5
                                    istrDsClasse = "Residencial Bx.Renda Fx. " & (iintLaco + 1)
                                    istrOrdem = Strings.Left(istrMesAno, 2) & Val(900 + (iintLaco + 1))

                                    idblCons1R = BuscaVlrItem(istrDsTipoServ, "030201009" & iintLaco)
                                    idblCons2R = BuscaVlrItem(istrDsTipoServ, "030202009" & iintLaco)

                                    ' Three tariffs for the band, each from TarifaProporcional
                                    ' with the invoice's two reading dates and a band-specific
                                    ' code. They fill the tariff, TUSD and TE rate slots of
                                    ' AdicionaGrade.
                                    idblTeS = TarifaProporcional(dataleit, datault, "01B102110" & (iintLaco + 1), 3)
                                    idblTeT = TarifaProporcional(dataleit, datault, "01B102120" & (iintLaco + 1), 3)
                                    idblTusdS = TarifaProporcional(dataleit, datault, "01B102130" & (iintLaco + 1), 3)

                                    ' Arguments are positional. After the month, the last five
                                    ' values fill grid columns 12 to 16 in order. AdicionaGrade
                                    ' adds a row only when the third argument (consumption here)
                                    ' or the eleventh (Vlr1R here) is positive.
                                    AdicionaGrade(istrOrdem, istrDsClasse, idblCons1R, idblCons2R, idblTeS, idblTeT, idblTusdS, istrMesAno, idblValorTe, 0, idblVlr1R, idblkW, idblkVArh)
                                    ' Cleared after band 1, so the TE value, Vlr1R, kW and kVArh
                                    ' appear only on band 1's row. Bands 2 to 6 pass zeros for
                                    ' them and are added only when their own consumption is
                                    ' positive.
                                    idblVlr1R = 0
                                    idblkW = 0
                                    idblkVArh = 0
                                    idblValorTe = 0

                                Next iintLaco
                            Else
                                ' A single row whose Ordem is the month prefix plus 900, for
                                ' example 03900.
                                istrDsClasse = "Residencial Normal"
                                istrOrdem = Strings.Left(istrMesAno, 2) & Val(900)

                                idblCons1R = BuscaVlrItem(istrDsTipoServ, "030201009")
                                ' Uses the base item codes without a band digit, unlike the band
                                ' loop above.
                                idblCons2R = BuscaVlrItem(istrDsTipoServ, "030202009")

                                idblTeS = TarifaProporcional(dataleit, datault, "01B1011101", 3)
                                idblTeT = TarifaProporcional(dataleit, datault, "01B1011201", 3)
                                idblTusdS = TarifaProporcional(dataleit, datault, "01B1011301", 3)

                                idblVlr1R = 0
                                idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030009")
                                If idblVlr2R > 0 Then idblVlr1R = idblVlr2R
                                idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030010")
                                If idblVlr2R > 0 Then idblVlr1R = idblVlr1R + idblVlr2R

                                idblkW = BuscaVlrItem(istrDsTipoServ, "0302020029")
                                idblkVArh = BuscaVlrItem(istrDsTipoServ, "0302020030")

                                AdicionaGrade(istrOrdem, istrDsClasse, idblCons1R, idblCons2R, idblTeS, idblTeT, idblTusdS, istrMesAno, idblValorTe, 0, idblVlr1R, idblkW, idblkVArh)
                                idblVlr1R = 0
                                idblkW = 0
                                idblkVArh = 0
                                idblValorTe = 0

                            End If
                        Else
                            ' The remaining classes get an Ordem suffix by first digit: below 4
                            ' gives 300, 4 gives 400 and 5 gives 500. A 6 gives 640 for codes
                            ' starting with 64 and 600 otherwise, 7 gives 700 and 8 gives 800.
                            ' istrTipoFornec is the prefix that the tariff codes below extend.
                            If Strings.Left(istrCdClasse, 1) < 4 Then
                                istrDsClasse = "Industrial"
                                istrOrdem = Strings.Left(istrMesAno, 2) & Val(300)
                                istrTipoFornec = "01B310"
                            ElseIf Strings.Left(istrCdClasse, 1) = 4 Then
                                istrDsClasse = "Comercial"
                                istrOrdem = Strings.Left(istrMesAno, 2) & Val(400)
                                istrTipoFornec = "01B330"
                            ElseIf Strings.Left(istrCdClasse, 1) = 5 Then
                                istrDsClasse = "Rural"
                                istrOrdem = Strings.Left(istrMesAno, 2) & Val(500)
                                istrTipoFornec = "01B201"
                            ElseIf Strings.Left(istrCdClasse, 1) = 6 Then
                                If Strings.Left(istrCdClasse, 2) = 64 Then
                                    istrDsClasse = "Iluminação Pública"
                                    istrOrdem = Strings.Left(istrMesAno, 2) & Val(640)
                                    ' Public lighting codes ending in 2 use the 01B402 prefix.
                                    ' Other codes starting with 64 use 01B401.
                                    If Strings.Right(istrCdClasse, 1) = 2 Then istrTipoFornec = "01B402" Else istrTipoFornec = "01B401"
                                Else
                                    istrDsClasse = "Poder Público"
                                    istrOrdem = Strings.Left(istrMesAno, 2) & Val(600)
                                    istrTipoFornec = "01B350"
                                End If
                            ElseIf Strings.Left(istrCdClasse, 1) = 7 Then
                                istrDsClasse = "Serviço Público"
                                istrOrdem = Strings.Left(istrMesAno, 2) & Val(700)
                                istrTipoFornec = "01B320"
                            ElseIf Strings.Left(istrCdClasse, 1) = 8 Then
                                istrDsClasse = "Consumo Próprio"
                                istrOrdem = Strings.Left(istrMesAno, 2) & Val(800)
                                istrTipoFornec = "01B340"
                            End If

                            ' Consumption and value come from the same base item codes as the
                            ' Residencial Normal row.
                            idblCons1R = BuscaVlrItem(istrDsTipoServ, "030201009")
                            idblCons2R = BuscaVlrItem(istrDsTipoServ, "030202009")

                            ' Tariff codes are the prefix plus a four-digit suffix, 1101, 1201 or
                            ' 1301. For Comercial, 01B330 becomes 01B3301101.
                            idblTeS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1101", 3)
                            idblTeT = TarifaProporcional(dataleit, datault, istrTipoFornec & "1201", 3)
                            idblTusdS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1301", 3)

                            idblVlr1R = 0
                            idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030009")
                            If idblVlr2R > 0 Then idblVlr1R = idblVlr2R
                            idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030010")
                            If idblVlr2R > 0 Then idblVlr1R = idblVlr1R + idblVlr2R

                            idblkW = BuscaVlrItem(istrDsTipoServ, "0302020029")
                            idblkVArh = BuscaVlrItem(istrDsTipoServ, "0302020030")

                            ' Same positional layout as the residential rows, with zero in the
                            ' tenth slot.
                            AdicionaGrade(istrOrdem, istrDsClasse, idblCons1R, idblCons2R, idblTeS, idblTeT, idblTusdS, istrMesAno, idblValorTe, 0, idblVlr1R, idblkW, idblkVArh)

                        End If
                    Else
                        ' Group A seasonal codes (AA, AV, AL or AP in characters 3 and 4) produce
                        ' two rows per invoice, one with a suffix ending in 0 (ponta) and one
                        ' ending in 1 (fora ponta). Other group A codes take the single-row Else.
                        If Mid(istrTipo, 3, 2) = "AA" Or Mid(istrTipo, 3, 2) = "AV" Or Mid(istrTipo, 3, 2) = "AL" Or Mid(istrTipo, 3, 2) = "AP" Then

                            ' Nested IIf picks the Ordem suffix: AA gives 210, AV 220, AL 230 and
                            ' AP 240. The 250 default cannot be reached, because the If above lets
                            ' in only those four.
                            istrOrdem = Strings.Left(istrMesAno, 2) & IIf(Mid(istrTipo, 3, 2) = "AA", 210, IIf(Mid(istrTipo, 3, 2) = "AV", 220, IIf(Mid(istrTipo, 3, 2) = "AL", 230, IIf(Mid(istrTipo, 3, 2) = "AP", 240, 250))))
                            istrDsClasse = IIf(Mid(istrTipo, 3, 2) = "AA", "Horo Sazonal Azul Ponta", IIf(Mid(istrTipo, 3, 2) = "AV", "Horo Sazonal Verde Ponta", IIf(Mid(istrTipo, 3, 2) = "AL", "Consumidor Livre Ponta", IIf(Mid(istrTipo, 3, 2) = "AP", "Produtor Ponta", ""))))
                            ' The tariff prefix is 01, the two group letters, then 01. A ta with
                            ' AV in characters 3 and 4 gives 01AV01, and then 01AV011101 for the
                            ' first dry period code.
                            istrTipoFornec = "01" & Mid(istrTipo, 3, 2) & "01"

                            ' The dry period uses ponta suffixes 1101, 1201 and 1301. Otherwise
                            ' the 05 variants are used.
                            If isPerSeco Then
                                idblTeS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1101", 3)
                                idblTeT = TarifaProporcional(dataleit, datault, istrTipoFornec & "1201", 3)
                                idblTusdS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1301", 3)
                            Else
                                idblTeS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1105", 3)
                                idblTeT = TarifaProporcional(dataleit, datault, istrTipoFornec & "1205", 3)
                                idblTusdS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1305", 3)
                            End If

                            ' Consumption, value, TE and TUSD values each add up several item
                            ' codes. The fora ponta row below reads a different set of codes.
                            idblCons1R = BuscaVlrItem(istrDsTipoServ, "0302010010") + BuscaVlrItem(istrDsTipoServ, "0302010041") + BuscaVlrItem(istrDsTipoServ, "0302010043")
                            idblCons2R = BuscaVlrItem(istrDsTipoServ, "0302020010") + BuscaVlrItem(istrDsTipoServ, "0302020041") + BuscaVlrItem(istrDsTipoServ, "0302020043")
                            idblValorTe = BuscaVlrItem(istrDsTipoServ, "0302020013") + BuscaVlrItem(istrDsTipoServ, "0302020027")
                            idblValorTusd = BuscaVlrItem(istrDsTipoServ, "0302020021") + BuscaVlrItem(istrDsTipoServ, "0302020022")

                            idblVlr1R = 0
                            idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030009")
                            ' Tested as non-zero rather than positive, so negative items reduce
                            ' Vlr1R in this branch.
                            If idblVlr2R <> 0 Then idblVlr1R = idblVlr2R
                            idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030010")
                            If idblVlr2R <> 0 Then idblVlr1R = idblVlr1R + idblVlr2R

                            idblkW = BuscaVlrItem(istrDsTipoServ, "0302020029")
                            idblkVArh = BuscaVlrItem(istrDsTipoServ, "0302020030")

                            AdicionaGrade(istrOrdem, istrDsClasse, idblCons1R, idblCons2R, idblTeS, idblTeT, idblTusdS, istrMesAno, idblValorTe, idblValorTusd, idblVlr1R, idblkW, idblkVArh)

                            ' Cleared so Vlr1R, kW and kVArh appear only on the ponta row. The
                            ' fora ponta row passes zeros for them and is added only when its
                            ' consumption is positive.
                            idblVlr1R = 0
                            idblkW = 0
                            idblkVArh = 0

                            istrOrdem = Strings.Left(istrMesAno, 2) & IIf(Mid(istrTipo, 3, 2) = "AA", 211, IIf(Mid(istrTipo, 3, 2) = "AV", 221, IIf(Mid(istrTipo, 3, 2) = "AL", 231, IIf(Mid(istrTipo, 3, 2) = "AP", 241, 251))))
                            istrDsClasse = IIf(Mid(istrTipo, 3, 2) = "AA", "Horo Sazonal Azul Fora Ponta", IIf(Mid(istrTipo, 3, 2) = "AV", "Horo Sazonal Verde Fora Ponta", IIf(Mid(istrTipo, 3, 2) = "AL", "Consumidor Livre Fora Ponta", IIf(Mid(istrTipo, 3, 2) = "AP", "Produtor Fora Ponta", ""))))

                            ' Fora ponta uses suffixes ending in 02 in the dry period and 06
                            ' otherwise.
                            If isPerSeco Then
                                idblTeS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1102", 3)
                                idblTeT = TarifaProporcional(dataleit, datault, istrTipoFornec & "1202", 3)
                                idblTusdS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1302", 3)
                            Else
                                idblTeS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1106", 3)
                                idblTeT = TarifaProporcional(dataleit, datault, istrTipoFornec & "1206", 3)
                                idblTusdS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1306", 3)
                            End If

                            ' The fora ponta sums read the codes one above the ponta codes (0011
                            ' and 42/44, against 0010 and 41/43).
                            idblCons1R = BuscaVlrItem(istrDsTipoServ, "0302010011") + BuscaVlrItem(istrDsTipoServ, "0302010042") + BuscaVlrItem(istrDsTipoServ, "0302010044")
                            idblCons2R = BuscaVlrItem(istrDsTipoServ, "0302020011") + BuscaVlrItem(istrDsTipoServ, "0302020042") + BuscaVlrItem(istrDsTipoServ, "0302020044")
                            idblValorTe = BuscaVlrItem(istrDsTipoServ, "0302020014") + BuscaVlrItem(istrDsTipoServ, "0302020028")
                            idblValorTusd = BuscaVlrItem(istrDsTipoServ, "0302020023") + BuscaVlrItem(istrDsTipoServ, "0302020026")

                            AdicionaGrade(istrOrdem, istrDsClasse, idblCons1R, idblCons2R, idblTeS, idblTeT, idblTusdS, istrMesAno, idblValorTe, idblValorTusd, idblVlr1R, idblkW, idblkVArh)

                        Else
                            ' Other group A codes: A4 gives suffix 110 and Convencional, AS gives
                            ' 120 and Suprimento, and anything else gives 130 with an empty class
                            ' name.
                            istrOrdem = Strings.Left(istrMesAno, 2) & IIf(Mid(istrTipo, 3, 2) = "A4", 110, IIf(Mid(istrTipo, 3, 2) = "AS", 120, 130))
                            istrDsClasse = IIf(Mid(istrTipo, 3, 2) = "A4", "Convencional", IIf(Mid(istrTipo, 3, 2) = "AS", "Suprimento", ""))
                            istrTipoFornec = "01" & Mid(istrTipo, 3, 2) & "01"

                            idblCons1R = BuscaVlrItem(istrDsTipoServ, "0302010009")
                            idblCons2R = BuscaVlrItem(istrDsTipoServ, "0302020009")
                            ' Single-rate codes with no dry period variant, built from the same 01
                            ' + letters + 01 prefix.
                            idblTeS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1101", 3)
                            idblTeT = TarifaProporcional(dataleit, datault, istrTipoFornec & "1201", 3)
                            idblTusdS = TarifaProporcional(dataleit, datault, istrTipoFornec & "1301", 3)

                            ' Unlike group B, this branch passes its own TE and TUSD values into
                            ' the ninth and tenth slots.
                            idblValorTe = BuscaVlrItem(istrDsTipoServ, "0302020012") + BuscaVlrItem(istrDsTipoServ, "0302020031")
                            idblValorTusd = BuscaVlrItem(istrDsTipoServ, "0302020015") + BuscaVlrItem(istrDsTipoServ, "0302020018")

                            idblVlr1R = 0
                            idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030009")
                            If idblVlr2R > 0 Then idblVlr1R = idblVlr2R
                            idblVlr2R = BuscaVlrItem(istrDsTipoServ, "0302030010")
                            If idblVlr2R > 0 Then idblVlr1R = idblVlr1R + idblVlr2R

                            idblkW = BuscaVlrItem(istrDsTipoServ, "0302020029")
                            idblkVArh = BuscaVlrItem(istrDsTipoServ, "0302020030")

                            AdicionaGrade(istrOrdem, istrDsClasse, idblCons1R, idblCons2R, idblTeS, idblTeT, idblTusdS, istrMesAno, idblValorTe, idblValorTusd, idblVlr1R, idblkW, idblkVArh)
                        End If
                    End If
                    ' Advances the progress display after each invoice, whichever branch it took.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1)
                Next row

                Dim iint As Short

                ' Runs after all invoices are accumulated, so it uses each row's final value.
                ' Column 7 is the value (column 3) times the TUSD percentage (column 6) divided by
                ' 100, rounded to 2. Column 10 does the same with the TE percentage (column 9).
                ' For 1.000,00 at 25,00 percent the TUSD value is 250,00.
                For iint = 1 To mfgdados.Rows - 1
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 6)) Then
                        mfgdados.set_TextMatrix(iint, 7, FormatNumber(Arredondar(((CDbl(mfgdados.get_TextMatrix(iint, 3)) * (CDbl(mfgdados.get_TextMatrix(iint, 6)) / 100))), 2), 2))
                        mfgdados.set_TextMatrix(iint, 10, FormatNumber(Arredondar(((CDbl(mfgdados.get_TextMatrix(iint, 3)) * (CDbl(mfgdados.get_TextMatrix(iint, 9)) / 100))), 2), 2))
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next iint

                ' Each total box is read back as a number, the cell is added, and the sum is
                ' reformatted, so the boxes hold running formatted sums. kWh has no decimals.
                ' Column 12 feeds the reactive total and column 13 the demand total.
                For iint = 1 To mfgdados.Rows - 1

                    If IsNumeric(mfgdados.get_TextMatrix(iint, 2)) = True Then
                        txtTotalkWh.Text = FormatNumber((IIf(IsNumeric(txtTotalkWh.Text) = True, txtTotalkWh.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 2))), 0)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 3)) = True Then
                        txtTotalVlrkWh.Text = FormatNumber((IIf(IsNumeric(txtTotalVlrkWh.Text) = True, txtTotalVlrkWh.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 3))), 2)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 7)) = True Then
                        txtTotalTUSD.Text = FormatNumber((IIf(IsNumeric(txtTotalTUSD.Text) = True, txtTotalTUSD.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 7))), 2)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 10)) = True Then
                        txtTotalTE.Text = FormatNumber((IIf(IsNumeric(txtTotalTE.Text) = True, txtTotalTE.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 10))), 2)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 12)) = True Then
                        txtTotalVlrkVArh.Text = FormatNumber((IIf(IsNumeric(txtTotalVlrkVArh.Text) = True, txtTotalVlrkVArh.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 12))), 2)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 13)) = True Then
                        txtTotalVlrkW.Text = FormatNumber((IIf(IsNumeric(txtTotalVlrkW.Text) = True, txtTotalVlrkW.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 13))), 2)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 14)) = True Then
                        txtTotalIcms.Text = FormatNumber((IIf(IsNumeric(txtTotalIcms.Text) = True, txtTotalIcms.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 14))), 2)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 15)) = True Then
                        txtTotalPis.Text = FormatNumber((IIf(IsNumeric(txtTotalPis.Text) = True, txtTotalPis.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 15))), 2)
                    End If
                    If IsNumeric(mfgdados.get_TextMatrix(iint, 16)) = True Then
                        txtTotalCofins.Text = FormatNumber((IIf(IsNumeric(txtTotalCofins.Text) = True, txtTotalCofins.Text, 0) + CDbl(mfgdados.get_TextMatrix(iint, 16))), 2)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next iint

                ' Sorts on column 0, the Ordem key, whose first two characters are the month, so
                ' the rows of a month end up together. ImprimeRel relies on this to close a
                ' subtotal whenever Mês/Ano changes.
                With mfgdados
                    .Redraw = True
                    .Col = 0
                    .Sort = 1
                End With

                ' Averages per kWh rounded to 10 places: a TUSD total of 250,00 over 1.000 kWh
                ' gives 0,25.
                txtMediaTUSD.Text = Arredondar(CDbl(txtTotalTUSD.Text) / CDbl(txtTotalkWh.Text), 10)
                txtMediaTE.Text = Arredondar(CDbl(txtTotalTE.Text) / CDbl(txtTotalkWh.Text), 10)

                ' dt99 gets the sorted rows as text, one column per grid column in the same order.
                For iint = 1 To mfgdados.Rows - 1
                    dt99.Rows.Add(mfgdados.get_TextMatrix(iint, 0), mfgdados.get_TextMatrix(iint, 1), mfgdados.get_TextMatrix(iint, 2), mfgdados.get_TextMatrix(iint, 3), mfgdados.get_TextMatrix(iint, 4), mfgdados.get_TextMatrix(iint, 5), mfgdados.get_TextMatrix(iint, 6), mfgdados.get_TextMatrix(iint, 7), mfgdados.get_TextMatrix(iint, 8), mfgdados.get_TextMatrix(iint, 9), mfgdados.get_TextMatrix(iint, 10), mfgdados.get_TextMatrix(iint, 11), mfgdados.get_TextMatrix(iint, 12), mfgdados.get_TextMatrix(iint, 13), mfgdados.get_TextMatrix(iint, 14), mfgdados.get_TextMatrix(iint, 15), mfgdados.get_TextMatrix(iint, 16))
                Next iint
            End If
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: MontaRel")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Redraw is restored and MontaGrade empties the grid. A partial result is then neither
            ' shown nor copied into AUX_MEDIA_TUSD by AdicionaTabela.
            mfgdados.Redraw = True
            Call MontaGrade()
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Walks the sorted grid and formats each row as a pipe-separated line matching istrCabCol. It
    ''' keeps subtotals per Mês/Ano and grand totals. When Mês/Ano changes and the running subtotal
    ''' is non-zero, ImpRelTot receives the finished group and the subtotals are reset.
    ''' </summary>
    Private Sub ImprimeRel()
        Try
            Dim iint As Integer
            Dim istrCdClasse As String
            Dim idblkWh As Double
            Dim idblValor As Double
            Dim idblTarifa As Double
            Dim idblTusd As Double
            Dim idblPerc_Tusd As Double
            Dim idblValor_Tusd As Double
            Dim idblTe As Double
            Dim idblPerc_Te As Double
            Dim idblValor_Te As Double
            Dim istrMesAno As String
            Dim idblkVArh As Double
            Dim idblkW As Double
            Dim idblIcms As Double
            Dim idblPis As Double
            Dim idblCofins As Double

            Dim istrItem As String
            Dim iintMes As Short

            iintMes = 0

            ' Ten widths for the ten captions in istrCabCol and the ten fields of each istrItem
            ' line.
            istrTamCol = "<45mm |>26mm|>27mm|>26mm|>26mm|>25mm|>27mm|>26mm|>25mm|>27mm;"
            istrCabCol = "CLASSE|kWh|Valor|Tarifa|Tar.TUSD|% TUSD|Valor TUSD|Tar.TE|% TE|Valor TE"


            With mfgdados
                Dim dblSubTotkWh As Double
                Dim dblSubTotValor As Double
                Dim dblSubTotTusd As Double
                Dim dblSubTotTe As Double
            Dim dblSubTotkW As Double
            Dim dblSubTotkVArh As Double
            Dim dblSubTotValIcms As Double
            Dim dblSubTotValPis As Double
            Dim dblSubTotValCofins As Double
            Dim dblTotkWh As Double
            Dim dblTotValor As Double
            Dim dblTotTusd As Double
            Dim dblTotTe As Double
            Dim dblTotkW As Double
            Dim dblTotkVArh As Double
            Dim dblTotValIcms As Double
            Dim dblTotValPis As Double
            Dim dblTotValCofins As Double

            dblSubTotkWh = 0
            dblSubTotValor = 0
            dblSubTotTusd = 0
            dblSubTotTe = 0
            dblSubTotkVArh = 0
            dblSubTotkW = 0
            dblSubTotValIcms = 0
            dblSubTotValPis = 0
            dblSubTotValCofins = 0

            dblTotkWh = 0
            dblTotValor = 0
            dblTotTusd = 0
            dblTotTe = 0
            dblTotkW = 0
            dblTotkVArh = 0
            dblTotValIcms = 0
            dblTotValPis = 0
            dblTotValCofins = 0

            istrMesAno = ""
            For iint = 1 To .Rows - 1
                    ' Column 11 is the group key. Column 0 (Ordem) is not printed, and column 1,
                    ' the class name, is read into istrCdClasse.
                    istrGruMes = .get_TextMatrix(iint, 11)
                    istrCdClasse = .get_TextMatrix(iint, 1)
                    ' Cell text is converted to Double implicitly under Option Strict Off. A
                    ' non-numeric cell raises an error and ends the walk in the Catch.
                    idblkWh = .get_TextMatrix(iint, 2)
                    idblValor = .get_TextMatrix(iint, 3)
                    idblTarifa = .get_TextMatrix(iint, 4)
                    idblTusd = .get_TextMatrix(iint, 5)
                    idblPerc_Tusd = .get_TextMatrix(iint, 6)
                    idblValor_Tusd = .get_TextMatrix(iint, 7)
                    idblTe = .get_TextMatrix(iint, 8)
                    idblPerc_Te = .get_TextMatrix(iint, 9)
                    idblValor_Te = .get_TextMatrix(iint, 10)
                    idblkVArh = .get_TextMatrix(iint, 12)
                    idblkW = .get_TextMatrix(iint, 13)
                    idblIcms = .get_TextMatrix(iint, 14)
                    idblPis = .get_TextMatrix(iint, 15)
                    idblCofins = .get_TextMatrix(iint, 16)


                    ' A month change closes the previous group. The first row also enters here,
                    ' but all subtotals are still zero, so no subtotal is produced for the empty
                    ' group before it.
                    If istrGruMes <> istrMesAno Then
                        ' Only the kWh, value, TUSD and TE subtotals decide whether a group counts
                        ' as non-empty.
                        If (dblSubTotkWh + dblSubTotValor + dblSubTotTusd + dblSubTotTe) <> 0 Then

                            ' The final 0 marks a subtotal, so ImpRelTot labels the block with the
                            ' month.
                            Call ImpRelTot(dblSubTotkWh, dblSubTotValor, dblSubTotTusd, dblSubTotTe, dblSubTotkW, dblSubTotkVArh, dblSubTotValIcms, dblSubTotValPis, dblSubTotValCofins, istrMesAno, 0)

                            dblSubTotkWh = 0
                            dblSubTotValor = 0
                            dblSubTotTusd = 0
                            dblSubTotTe = 0
                            dblSubTotkW = 0
                            dblSubTotkVArh = 0
                            dblSubTotValIcms = 0
                            dblSubTotValPis = 0
                            dblSubTotValCofins = 0

                        End If

                        istrMesAno = istrGruMes
                    End If

                    ' Line layout: class, kWh without decimals, then value, tariff, TUSD rate,
                    ' TUSD percentage, TUSD value, TE rate, TE percentage and TE value with two
                    ' decimals each.
                    istrItem = ""
                    istrItem = istrItem & istrCdClasse & "|"
                    istrItem = istrItem & FormatNumber(idblkWh, 0) & "|"
                    istrItem = istrItem & FormatNumber(idblValor, 2) & "|"
                    istrItem = istrItem & FormatNumber(idblTarifa, 2) & "|"
                    istrItem = istrItem & FormatNumber(idblTusd, 2) & "|"
                    istrItem = istrItem & FormatNumber(idblPerc_Tusd, 2) & "|"
                    istrItem = istrItem & FormatNumber(idblValor_Tusd, 2) & "|"
                    istrItem = istrItem & FormatNumber(idblTe, 2) & "|"
                    istrItem = istrItem & FormatNumber(idblPerc_Te, 2) & "|"
                    istrItem = istrItem & FormatNumber(idblValor_Te, 2)

                    ' Subtotals and grand totals get the same additions. Only the subtotals are
                    ' reset on a month change.
                    dblSubTotkWh = dblSubTotkWh + idblkWh
                    dblSubTotValor = dblSubTotValor + idblValor
                    dblSubTotTusd = dblSubTotTusd + idblValor_Tusd
                    dblSubTotTe = dblSubTotTe + idblValor_Te
                    dblSubTotkVArh = dblSubTotkVArh + idblkVArh
                    dblSubTotkW = dblSubTotkW + idblkW
                    dblSubTotValIcms = dblSubTotValIcms + idblIcms
                    dblSubTotValPis = dblSubTotValPis + idblPis
                    dblSubTotValCofins = dblSubTotValCofins + idblCofins

                    dblTotkWh = dblTotkWh + idblkWh
                    dblTotValor = dblTotValor + idblValor
                    dblTotTusd = dblTotTusd + idblValor_Tusd
                    dblTotTe = dblTotTe + idblValor_Te
                    dblTotkVArh = dblTotkVArh + idblkVArh
                    dblTotkW = dblTotkW + idblkW
                    dblTotValIcms = dblTotValIcms + idblIcms
                    dblTotValPis = dblTotValPis + idblPis
                    dblTotValCofins = dblTotValCofins + idblCofins
                Next iint
            End With

        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: ImprimeRel")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Formats the summary block for one group. The block covers totals, demand, reactive, the
    ''' overall total, then ICMS, PIS and COFINS with their effective rate and the amount
    ''' transferred onto TUSD, then revenue and per-kWh averages. astrTipo 0 marks a month subtotal,
    ''' and any other number the grand total.
    ''' </summary>
    Private Sub ImpRelTot(ByVal adblQtdKwh As Double, ByVal adblVlrkWh As Double, ByVal adblTusdV As Double, ByVal adblTeV As Double, ByVal adblVlrkW As Double, ByVal adblVlrkVArh As Double, ByVal adblIcms As Double, ByVal adblPis As Double, ByVal adblCofins As Double, ByVal astrMesAno As String, ByVal astrTipo As String)
        Try
            Dim istrItem As String

            Dim vTot As Double
                ' Base for the effective tax rates: energy value plus demand plus reactive.
                vTot = adblVlrkWh + adblVlrkW + adblVlrkVArh

            Dim vAliq_Icms As Double
            ' Effective rate is the tax divided by the base, rounded to 4 places: ICMS 250 over a
            ' base of 1.000 gives 0,25. The transfer is the TUSD value times this rate, rounded to
            ' 2, so a TUSD value of 400 transfers 100.
            vAliq_Icms = Arredondar((adblIcms / vTot), 4)

            Dim vTot_Tr_Icms As Double
            vTot_Tr_Icms = Arredondar((adblTusdV * vAliq_Icms), 2)

            Dim vAliq_Pis As Double
            ' PIS and COFINS follow the same rate and transfer rule as ICMS, each on its own tax
            ' amount.
            vAliq_Pis = Arredondar((adblPis / vTot), 4)

            Dim vTot_Tr_Pis As Double
            vTot_Tr_Pis = Arredondar((adblTusdV * vAliq_Pis), 2)

            Dim vAliq_Cofins As Double
            vAliq_Cofins = Arredondar((adblCofins / vTot), 4)

            Dim vTot_Tr_Cofins As Double
            vTot_Tr_Cofins = Arredondar((adblTusdV * vAliq_Cofins), 2)

            istrItem = ""
            ' CDbl on astrTipo means it must hold a number. 0 gives SUB-TOTAL with the month in
            ' parentheses, and anything else gives TOTAL GERAL.
            istrItem = istrItem & IIf(CDbl(astrTipo) = 0, "SUB-TOTAL (" & astrMesAno & ")", "TOTAL GERAL") & "|"
            istrItem = istrItem & FormatNumber(adblQtdKwh, 0) & "|"
            istrItem = istrItem & FormatNumber(adblVlrkWh, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(adblTusdV, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(adblTeV, 2)

            istrItem = ""
            istrItem = istrItem & "DEMANDA|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(adblVlrkW, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"

            istrItem = ""
            istrItem = istrItem & "REATIVO|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(adblVlrkVArh, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"

            istrItem = ""
            istrItem = istrItem & "TOTAL|"
            istrItem = istrItem & "|"
            ' Same sum as vTot: energy value plus demand plus reactive.
            istrItem = istrItem & FormatNumber((adblVlrkWh + adblVlrkW + adblVlrkVArh), 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"

            istrItem = ""
            istrItem = istrItem & "TRANSFERÊNCIAS|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"


            istrItem = ""
            istrItem = istrItem & "ICMS|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(adblIcms, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            ' The rate is shown as a percentage, so 0,25 prints as 25,00(%), followed by the
            ' amount transferred.
            istrItem = istrItem & FormatNumber((vAliq_Icms * 100), 2) & "(%)|"
            istrItem = istrItem & FormatNumber(vTot_Tr_Icms, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"

            istrItem = ""
            istrItem = istrItem & "PIS|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(adblPis, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber((vAliq_Pis * 100), 2) & "(%)|"
            istrItem = istrItem & FormatNumber(vTot_Tr_Pis, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"

            istrItem = ""
            istrItem = istrItem & "COFINS|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(adblCofins, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber((vAliq_Cofins * 100), 2) & "(%)|"
            istrItem = istrItem & FormatNumber(vTot_Tr_Cofins, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"

            istrItem = ""
            istrItem = istrItem & "RECEITA|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            ' Revenue is the TUSD value plus the three transfers. With TUSD 400 and transfers of
            ' 100, 6,60 and 30,40 it comes to 537,00.
            istrItem = istrItem & FormatNumber(adblTusdV + vTot_Tr_Icms + vTot_Tr_Pis + vTot_Tr_Cofins, 2) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"

            istrItem = ""
            istrItem = istrItem & "MÉDIAS|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            ' Per-kWh averages to 10 decimals, the same precision as the average boxes filled in
            ' MontaRel.
            istrItem = istrItem & FormatNumber(Arredondar(adblTusdV / adblQtdKwh, 10), 10) & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & "|"
            istrItem = istrItem & FormatNumber(Arredondar(adblTeV / adblQtdKwh, 10), 10)
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: ImpRelTot")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Adds one invoice's figures to the grid row whose column 0 equals astrCdClasse, creating the
    ''' row when none matches. Only the call that creates the row writes the class name, tariff,
    ''' TUSD, TE, their percentages and Mês/Ano. Every call adds to kWh, value and columns 12 to 16.
    ''' Nothing is written unless adblkWh or adblIcms is positive.
    ''' </summary>
    Private Sub AdicionaGrade(ByVal astrCdClasse As String, ByVal astrDsClasse As String, ByVal adblkWh As Double, ByVal adblValor As Double, ByVal adblTarifa As Double, ByVal adblTusd As Double, ByVal adblTe As Double, ByVal astrMesAno As String, ByVal adblkVArh As Double, ByVal adblkW As Double, ByVal adblIcms As Double, ByVal adblPis As Double, ByVal adblCofins As Double)
        Try
            Dim iint As Integer
            Dim irow As Integer

            irow = 0
            If (adblkWh > 0 Or adblIcms > 0) Then
                With mfgdados
                    ' Linear search from row 1. Setting iint to the last index ends the loop after
                    ' this pass, so the first match wins.
                    For iint = 1 To .Rows - 1
                        If .get_TextMatrix(iint, 0) = astrCdClasse Then
                            irow = iint
                            iint = .Rows - 1
                        End If
                    Next iint
                    ' irow still at 0 means no match. A new row is appended at the bottom, and
                    ' MontaRel's final sort moves it into Ordem order.
                    If irow = 0 Then
                        .Rows = .Rows + 1
                        irow = .Rows - 1
                        .set_TextMatrix(irow, 0, astrCdClasse)
                        .set_TextMatrix(irow, 1, astrDsClasse)
                        .set_TextMatrix(irow, 4, FormatNumber(adblTarifa, 2))
                        .set_TextMatrix(irow, 5, FormatNumber(adblTusd, 2))
                        ' Percentage of the tariff, rounded to 2: TUSD 0,20 over a tariff of 0,80
                        ' gives 25,00. A TUSD of zero or below writes 0,00 without dividing.
                        If adblTusd > 0 Then
                            .set_TextMatrix(irow, 6, FormatNumber((Arredondar((adblTusd / adblTarifa) * 100, 2)), 2))
                        Else
                            .set_TextMatrix(irow, 6, "0,00")
                        End If
                        .set_TextMatrix(irow, 8, FormatNumber(adblTe, 2))
                        ' Same rule for TE: TE 0,40 over 0,80 gives 50,00.
                        If adblTe > 0 Then
                            .set_TextMatrix(irow, 9, FormatNumber((Arredondar((adblTe / adblTarifa) * 100, 2)), 2))
                        Else
                            .set_TextMatrix(irow, 9, "0,00")
                        End If

                        .set_TextMatrix(irow, 11, astrMesAno)
                    End If
                    ' Accumulation: the current cell is read back as a number, with an empty or
                    ' non-numeric cell counting as 0, then the argument is added and the result
                    ' reformatted. kWh keeps no decimals and the other columns two, so 1.200 plus
                    ' 300 gives 1.500.
                    .set_TextMatrix(irow, 2, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(irow, 2)) = True, .get_TextMatrix(irow, 2), 0)) + adblkWh, 0))
                    .set_TextMatrix(irow, 3, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(irow, 3)) = True, .get_TextMatrix(irow, 3), 0)) + adblValor, 2))
                    .set_TextMatrix(irow, 12, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(irow, 12)) = True, .get_TextMatrix(irow, 12), 0)) + adblkVArh, 2))
                    .set_TextMatrix(irow, 13, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(irow, 13)) = True, .get_TextMatrix(irow, 13), 0)) + adblkW, 2))
                    .set_TextMatrix(irow, 14, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(irow, 14)) = True, .get_TextMatrix(irow, 14), 0)) + adblIcms, 2))
                    .set_TextMatrix(irow, 15, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(irow, 15)) = True, .get_TextMatrix(irow, 15), 0)) + adblPis, 2))
                    .set_TextMatrix(irow, 16, FormatNumber(CDbl(IIf(IsNumeric(.get_TextMatrix(irow, 16)) = True, .get_TextMatrix(irow, 16), 0)) + adblCofins, 2))
                End With
            End If
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: AdicionaGrade")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole year on entry, so typing replaces it.
    ''' </summary>
    Private Sub txtAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAno.Enter
        With txtAno
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Drops the session's temporary table. IF EXISTS keeps the statement from failing when the
    ''' table was never created.
    ''' </summary>
    Private Sub frmRelMediaTusd_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            objExecAtualizacaoBancoDados.QUERY_NAME = "drop temporary table if exists AUX_MEDIA_TUSD"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizacaoBancoDados)
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: frmRelMediaTusd_FormClosed")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    Private Sub txtAno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAno.KeyPress
        ' Only digits, Backspace (8) and Enter (13) get through. Any other key becomes character 0
        ' and is marked handled, so it never reaches the text box.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            ' The empty branch lets Enter through unchanged.
            If KeyAscii = 13 Then
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: txtAno_KeyPress")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try


    End Sub
    ''' <summary>
    ''' Enables or disables the year, month and action controls as one set. The matricula combo is
    ''' not part of the set.
    ''' </summary>
    Private Sub LigDes(ByVal ablnAux As Boolean)
        Try
            txtAno.Enabled = ablnAux
            cmbMesFim.Enabled = ablnAux
            cmbMesIni.Enabled = ablnAux
            cmdProcessar.Enabled = ablnAux
            cmdImprimir.Enabled = ablnAux
            cmdFechar.Enabled = ablnAux
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: LigDes")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' IF NOT EXISTS makes repeated calls leave an existing table in place. Every column is
    ''' varchar(50) with an empty default. The columns follow the grid's order 0 to 16 and carry the
    ''' names AdicionaTabela writes and lPrint reads.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            Dim strsql2 As String = ""
            strsql2 = strsql2 + "CREATE TEMPORARY TABLE IF NOT EXISTS `AUX_MEDIA_TUSD`(" & vbCrLf
            strsql2 = strsql2 + "  `ORDEM`             varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `CLASSE`            varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `KWH`               varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `VALOR_KWH`         varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `TARIFA`            varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `TUSD`              varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `PERC_TUSD`         varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `VALOR_TUSD`        varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `TE`                varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `PERC_TE`           varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `VALOR_TE`          varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `MESANO`            varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `REATIVO`           varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `DEMANDA`           varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `ICMS`              varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `PIS`               varchar(50)  default '',           " & vbCrLf
            strsql2 = strsql2 + "  `COFINS`            varchar(50)  default '')           " & vbCrLf

            objExecAtualizacaoBancoDados.QUERY_NAME = strsql2
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizacaoBancoDados)
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: sCriaTabelaAuxiliar")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Builds the report from AUX_MEDIA_TUSD, not from the grid, so it prints what the last
    ''' Processar stored. Rows are copied into dt1 with the logo added to each, dt1 goes into a
    ''' dataset named Rel_Media_TUSD, and the company fields and a filter description are set as
    ''' report parameters before the viewer opens modally.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim dt As DataTable
        Dim dt1 As DataTable
        Dim sql As String
        Dim imgLogotipo() As Byte

        Dim entEmpresa As New entidadeEmpresa
        Dim ReposEmpresa As New repositorioEmpresa

        ' Fills the company fields used as report parameters below. The row logo is taken
        ' separately from repositorioEmpresa.
        Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa)
        Dim objAuxiliar = ReposEmpresa.Select(entEmpresa)
        If objAuxiliar.Count <> 0 Then
            Dim e As entidadeEmpresa
            ' When several companies are returned, the last one's logo is kept. With none,
            ' imgLogotipo stays Nothing.
            For Each e In objAuxiliar
                imgLogotipo = e.LOGOTIPO
            Next e
        End If

        Try
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            If vNomeRPT = "rptMediaTusd" Then
                With Me
                    lblInfo.Text = "Populando as tabelas do relatório... "
                    lblInfo.Refresh()

                    dt1 = New DataTable
                    dt1.Columns.Add("ORDEM", GetType(String))
                    dt1.Columns.Add("CLASSE", GetType(String))
                    dt1.Columns.Add("KWH", GetType(String))
                    dt1.Columns.Add("VALOR_KWH", GetType(String))
                    dt1.Columns.Add("TARIFA", GetType(String))
                    dt1.Columns.Add("TUSD", GetType(String))
                    dt1.Columns.Add("PERC_TUSD", GetType(String))
                    dt1.Columns.Add("VALOR_TUSD", GetType(String))
                    dt1.Columns.Add("TE", GetType(String))
                    dt1.Columns.Add("PERC_TE", GetType(String))
                    dt1.Columns.Add("VALOR_TE", GetType(String))
                    dt1.Columns.Add("MESANO", GetType(String))
                    dt1.Columns.Add("REATIVO", GetType(String))
                    dt1.Columns.Add("DEMANDA", GetType(String))
                    dt1.Columns.Add("PIS", GetType(String))
                    dt1.Columns.Add("ICMS", GetType(String))
                    dt1.Columns.Add("COFINS", GetType(String))
                    ' The logo byte array is repeated on every row, so the report can take it from
                    ' its data source.
                    dt1.Columns.Add("IMAGEM", GetType(Byte()))

                    Dim ds As New DataSet()

                    '*****************CARREGA RELATORIO MEDIA_TUSD*********************
                    sql = ""
                    sql = "SELECT * FROM AUX_MEDIA_TUSD "
                    objAtualizacaoBancoDados.QUERY_NAME = sql
                    ' Reads the rows AdicionaTabela inserted during the last Processar, in
                    ' whatever order the table returns them.
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizacaoBancoDados)

                    If dt.Rows.Count > 0 Then
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count)
                        For Each row As DataRow In dt.Rows
                            ' Values are picked by column name from the table. In dt1, PIS is
                            ' declared before ICMS, and the positional Add follows that
                            ' declaration order.
                            dt1.Rows.Add(row("ORDEM"), row("CLASSE"), row("KWH"), row("VALOR_KWH"), row("TARIFA"), row("TUSD"), row("PERC_TUSD"), row("VALOR_TUSD"), row("TE"), row("PERC_TE"), row("VALOR_TE"), row("MESANO"), row("REATIVO"), row("DEMANDA"), row("PIS"), row("ICMS"), row("COFINS"), imgLogotipo)
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1)
                        Next row
                    End If

                    ds.Tables.Add(dt1)
                    ' The dataset's only table is renamed before it is bound to the report.
                    ds.Tables(0).TableName = "Rel_Media_TUSD"

                    ' With no stored rows the method returns before any report is created, and
                    ' cmdImprimir_Click then re-enables the controls.
                    If ds.Tables(0).Rows.Count = 0 Then
                        MessageBox.Show(("Não há registros para o relatório escolhido! "), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    rpt = New rptMediaTusd

                    rpt.SetDataSource(ds)

                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                    ' Filter text built from the chosen months, the year and the matricula option,
                    ' in the form De: start Até: end year - option.
                    rpt.SetParameterValue("filtros", "De: " & cmbMesIni.Text & " Até: " & cmbMesFim.Text & " " & txtAno.Text & " - " & cmbMatricula.Text)

                    frmViewRelatorios.rpt = rpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Média TUSD TE"
                    ' ShowDialog blocks until the viewer closes, and only then does control return
                    ' to cmdImprimir_Click.
                    frmViewRelatorios.ShowDialog()

                End With
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception

            MessageBox.Show(("Ocorreu o Erro: " & (Err.Description & " - Rotina: lPrint")), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Inserts one AUX_MEDIA_TUSD row per grid data row. It has no error handler, so a failure
    ''' reaches cmdProcessar_Click's Catch, and any rows already inserted stay. Numeric cells go
    ''' through Double and back to text in the current culture: 1.500 kWh is stored as 1500 and
    ''' 25,50 as 25,5.
    ''' </summary>
    Private Sub AdicionaTabela()
        Dim sql_insert As String
        Dim associado As String
        Dim nome As String
        Dim kwh As Double
        Dim valor_kwh As Double
        Dim tarifa As Double
        Dim tusd As Double
        Dim perc_tusd As Double
        Dim valor_tusd As Double
        Dim te As Double
        Dim perc_te As Double
        Dim valor_te As Double
        Dim mesano As String
        Dim reativo As Double
        Dim demanda As Double
        Dim pis As Double
        Dim icms As Double
        Dim cofins As Double
        Dim iint As Integer

        With mfgdados

            For iint = 1 To .Rows - 1

                associado = .get_TextMatrix(iint, 0)
                nome = .get_TextMatrix(iint, 1)
                ' Implicit conversion from the cell text, which FormatNumber wrote in the same
                ' culture, so thousands separators and decimal commas are understood.
                kwh = .get_TextMatrix(iint, 2)
                valor_kwh = .get_TextMatrix(iint, 3)
                tarifa = .get_TextMatrix(iint, 4)
                tusd = .get_TextMatrix(iint, 5)
                perc_tusd = .get_TextMatrix(iint, 6)
                valor_tusd = .get_TextMatrix(iint, 7)
                te = .get_TextMatrix(iint, 8)
                perc_te = .get_TextMatrix(iint, 9)
                valor_te = .get_TextMatrix(iint, 10)
                mesano = .get_TextMatrix(iint, 11)
                reativo = .get_TextMatrix(iint, 12)
                demanda = .get_TextMatrix(iint, 13)
                icms = .get_TextMatrix(iint, 14)
                pis = .get_TextMatrix(iint, 15)
                cofins = .get_TextMatrix(iint, 16)

                sql_insert = ""
                sql_insert = sql_insert + "INSERT INTO AUX_MEDIA_TUSD SET "
                ' Text columns double their single quotes, so a value containing an apostrophe
                ' stays inside the SQL literal. Numeric columns are concatenated as the conversion
                ' produced them.
                sql_insert = sql_insert + "ORDEM = '" & Replace(associado, "'", "''") & "' ,"
                sql_insert = sql_insert + "CLASSE = '" & Replace(nome, "'", "''") & "' ,"
                sql_insert = sql_insert + "KWH = '" & kwh & "',"
                sql_insert = sql_insert + "VALOR_KWH = '" & valor_kwh & "',"
                sql_insert = sql_insert + "TARIFA = '" & tarifa & "',"
                sql_insert = sql_insert + "TUSD = '" & tusd & "',"
                sql_insert = sql_insert + "PERC_TUsD = '" & perc_tusd & "',"
                sql_insert = sql_insert + "VALOR_TUsD = '" & valor_tusd & "',"
                sql_insert = sql_insert + "TE = '" & te & "',"
                sql_insert = sql_insert + "PERC_TE = '" & perc_te & "',"
                sql_insert = sql_insert + "VALOR_TE = '" & valor_te & "',"
                sql_insert = sql_insert + "MESANO = '" & Replace(mesano, "'", "''") & "',"
                sql_insert = sql_insert + "REATIVO = '" & reativo & "',"
                sql_insert = sql_insert + "DEMANDA = '" & demanda & "',"
                sql_insert = sql_insert + "PIS = '" & pis & "',"
                sql_insert = sql_insert + "ICMS = '" & icms & "' ,"
                sql_insert = sql_insert + "COFINS = '" & cofins & "'"


                ' Each row is a separate statement run through the Execute pair, the same one that
                ' created and cleared the table.
                objExecAtualizacaoBancoDados.QUERY_NAME = sql_insert
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizacaoBancoDados)

            Next iint

        End With

    End Sub


End Class
