' Builds a billing-closing report for the chosen month, year, cities and groups, and opens it in a
' Crystal Reports viewer. lPrint first records the period as officialized if asked, then refuses
' to print while the billing month is still open. Otherwise it gathers the checked cities, clears
' and rebuilds the intermediate tables, and creates two empty DataTables. Those tables are form
' fields, so the section routines called per city or for the grand total run against them before
' they are wrapped in a DataSet for the report. The two insert helpers reduce any repository
' failure to a False result, and PreencheCombobox loads the start and end route lists.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmRelEFechamento
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Drives the whole report run on the UI thread: validation, officialization, temporary table
    ''' rebuild, section building and display. Every failure is caught at the end, which re-enables
    ''' the form and shows the error text with the routine name.
    ''' </summary>
    Private Sub lPrint()
        ' lstrCLasse is cleared before use; lstrItemTab carries the code of the city being printed
        ' into each section routine.
        Dim lstrCLasse, lstrItemTab As String
        ' Reused for two checks: first whether printing is allowed for the period, later whether
        ' at least one city is checked.
        Dim lblnPrint As Boolean
        ' Entity and repository used only to insert the officialization row for the chosen
        ' year-month.
        Dim objSiga As New dalmera.ENTIDADE.entidadeRelatorioOficializado
        Dim objBLLSiga As New dalmera.BLL.Repositorio.repositorioRelatorioOficializado

        ' Entity and repository pairs for the two intermediate tables; only their TABLE name is
        ' set before Execute_1 runs on each.
        Dim objTempEstatisItens As New dalmera.ENTIDADE.entidadeTempEstatisItens
        Dim objBLLTempEstatisItens As New dalmera.BLL.Repositorio.repositorioTempEstatisItens

        Dim objTempEstatis As New dalmera.ENTIDADE.entidadeTempEstatis
        Dim objBLLTempEstatis As New dalmera.BLL.Repositorio.repositorioTempEstatis

        ' Replaced by a rptFechamentoFaturamento instance before it is bound, so this first
        ' instance is never given data.
        Dim Rep As New ReportDocument
        Dim strCidades As String

        ' Holds the year-month key as a Double; CInt narrows it for the entity at the insert, and
        ' a six-digit key fits easily in an Integer.
        Dim lngAnoMes As Double
        Try
            lstrOficial = ""
            ' Joins the year text and the selected start-month item text before converting, so a
            ' four-digit year and a two-character month item give a six-digit key. Non-numeric
            ' text makes CDbl throw, which lands in the Catch block.
            lngAnoMes = CDbl(txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex))
            ' lstrOficial is a form field reset on every run, then set to "S" when a row for this
            ' key already exists; the filter is built by string concatenation of the numeric key.
            If VerificaExisteRegistroRet("relatorio_oficializado", "anomes = " & lngAnoMes) Then lstrOficial = "S"
            ' With the officialization box checked, a row is inserted only when none exists yet,
            ' so repeated runs do not duplicate it.
            If chkOficial.CheckState = CheckState.Checked Then
                If lstrOficial <> "S" Then
                    objSiga.ANOMES = CInt(lngAnoMes)
                    ' The insert happens before the closed-month check and the city check, so it
                    ' stays in place even when the run stops later with a message or an error.
                    objBLLSiga.Insert(objSiga)
                    lstrOficial = "S"
                End If

            End If

            ' Printing starts allowed and is blocked only for a monthly, non-totalized report.
            lblnPrint = True
            ' When either iblnTotalizado or iblnAnual is set, the billing-month comparison is
            ' skipped entirely.
            If Not iblnTotalizado Then
                If Not iblnAnual Then
                    ' Blocks printing when the open billing month, held as "month/year" text in
                    ' istrMesAnoFat, matches the month item at either the start or the end
                    ' selection combined with the typed year.
                    If istrMesAnoFat = VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) & "/" & txtAno.Text Or istrMesAnoFat = VB6.GetItemString(cmbMesIni, cmbMesFim.SelectedIndex) & "/" & txtAno.Text Then
                        lblnPrint = False
                    End If
                End If
            End If
            ' From here lblnPrint no longer means permission; it is reset to False and becomes
            ' True only if a city is checked.
            If lblnPrint Then
                ilngControleLinha = 769
                lblnPrint = False
                lstrCLasse = ""
                strCidades = ""
                'Sistema Novo
                Dim i As Short
                With lvsCidades
                    ' Builds a quoted, comma-separated list from the code in each checked row's
                    ' second column; codes X1 and X2 give "'X1','X2',".
                    For i = 0 To .Items.Count - 1
                        If .Items(i).Checked = True Then
                            lblnPrint = True
                            strCidades = strCidades & "'" & .Items(i).SubItems(1).Text & "',"
                        End If
                    Next i
                    ' Drops the trailing comma, turning "'X1','X2',"into "'X1','X2'"; with nothing
                    ' checked the string stays empty and is not cut.
                    If Trim(strCidades) <> "" Then
                        strCidades = Strings.Left(strCidades, Len(strCidades) - 1)
                    End If
                End With

                ' Without a checked city only a message is shown; control still reaches the
                ' re-enable and cursor reset below, which do no harm here.
                If Not lblnPrint Then
                    MessageBox.Show("Você deve ao menos selecionar uma cidade na lista", "Informação", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Controls are disabled and the wait cursor shown until the end of the run or
                    ' the Catch block restores them.
                    Me.Cursor = Cursors.WaitCursor
                    LigDesObj(False)

                    lblInfo.Text = " Montando dados para exibição..."
                    ' Refresh repaints the label at once, because the long work that follows runs
                    ' on the UI thread and would otherwise hide the message.
                    lblInfo.Refresh()

                    'Novo layout
                    'Exclui Base intermediária do Estatis
                    objTempEstatis.TABLE = istrTabTemp
                    ' The table names come from form fields; both Execute_1 calls finish before
                    ' MontaTabela receives the city list.
                    objTempEstatisItens.TABLE = istrTabTempItens
                    objBLLTempEstatis.Execute_1(objTempEstatis)
                    objBLLTempEstatisItens.Execute_1(objTempEstatisItens)

                    ' A False result from MontaTabela skips all report building and only clears
                    ' the status label.
                    If MontaTabela(strCidades) Then

                        lblInfo.Text = " Montando Relatório..."
                        lblInfo.Refresh()
                        ' A fresh DataSet on every run, so tables from an earlier run are not
                        ' carried into the new report.
                        ds_Relatorio = New DataSet
                        'Table 1
                        dt_Relatorio_1 = New DataTable
                        ' The report reads these columns by name. Four blocks of group fields
                        ' follow (101 to 160, 201 to 258, 301 to 338, 401 to 434), then header,
                        ' company and image columns, all strings except the image.
                        dt_Relatorio_1.Columns.Add("GRUPO101", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO102", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO103", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO104", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO105", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO106", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO107", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO108", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO109", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO110", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO111", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO112", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO113", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO114", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO115", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO116", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO117", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO118", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO119", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO120", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO121", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO122", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO123", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO124", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO125", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO126", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO127", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO128", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO129", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO130", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO131", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO132", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO133", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO134", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO135", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO136", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO137", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO138", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO139", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO140", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO141", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO142", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO143", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO144", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO145", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO146", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO147", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO148", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO149", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO150", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO151", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO152", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO153", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO154", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO155", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO156", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO157", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO158", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO159", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO160", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO201", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO202", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO203", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO204", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO205", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO206", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO207", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO208", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO209", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO210", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO211", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO212", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO213", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO214", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO215", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO216", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO217", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO218", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO219", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO220", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO221", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO222", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO223", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO224", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO225", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO226", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO227", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO228", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO229", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO230", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO231", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO232", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO233", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO234", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO235", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO236", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO237", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO238", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO239", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO240", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO241", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO242", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO243", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO244", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO245", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO246", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO247", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO248", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO249", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO250", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO251", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO252", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO253", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO254", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO255", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO256", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO257", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO258", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO301", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO302", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO303", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO304", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO305", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO306", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO307", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO308", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO309", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO310", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO311", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO312", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO313", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO314", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO315", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO316", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO317", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO318", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO319", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO320", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO321", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO322", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO323", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO324", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO325", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO326", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO327", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO328", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO329", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO330", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO331", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO332", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO333", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO334", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO335", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO336", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO337", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO338", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO401", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO402", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO403", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO404", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO405", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO406", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO407", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO408", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO409", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO410", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO411", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO412", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO413", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO414", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO415", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO416", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO417", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO418", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO419", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO420", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO421", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO422", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO423", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO424", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO425", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO426", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO427", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO428", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO429", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO430", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO431", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO432", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO433", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO434", GetType(String))
                        ' Header, group, type and company columns that follow the numbered group
                        ' fields in the same row.
                        dt_Relatorio_1.Columns.Add("CABECALHO01", GetType(String))
                        dt_Relatorio_1.Columns.Add("CABECALHO02", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO", GetType(String))
                        dt_Relatorio_1.Columns.Add("TIPO", GetType(String))
                        dt_Relatorio_1.Columns.Add("NOMEEMPRESA", GetType(String))
                        dt_Relatorio_1.Columns.Add("ENDERECOEMPRESA", GetType(String))
                        dt_Relatorio_1.Columns.Add("FONESITEEMPRESA", GetType(String))
                        ' The image column is the only binary column, typed as a byte array for
                        ' the report's picture field.
                        dt_Relatorio_1.Columns.Add("IMAGE", GetType(Byte()))

                        'Table 2

                        dt_Relatorio_2 = New DataTable
                        ' Second table in list form, one value per row with type, code,
                        ' description, value and total, plus the same two header columns as the
                        ' first table.
                        dt_Relatorio_2.Columns.Add("TIPO", GetType(String))
                        dt_Relatorio_2.Columns.Add("CODIGO", GetType(String))
                        dt_Relatorio_2.Columns.Add("DESCRICAO", GetType(String))
                        dt_Relatorio_2.Columns.Add("VALOR", GetType(String))
                        dt_Relatorio_2.Columns.Add("TOTAL", GetType(String))
                        dt_Relatorio_2.Columns.Add("CABECALHO01", GetType(String))
                        dt_Relatorio_2.Columns.Add("CABECALHO02", GetType(String))

                        'Listar todas as cidades selecionadas para imprimir(já existe na tabela)
                        If cmbModelo.SelectedIndex = 1 Then
                            ' Model 1 builds a separate set of sections for each checked city;
                            ' model 0 builds one set of grand-total sections; any other index
                            ' builds nothing, so the first table stays empty and the no-records
                            ' message appears. The Short counter is shared with the earlier loop
                            ' and runs one-based over zero-based items.
                            For i = 1 To lvsCidades.Items.Count
                                If lvsCidades.Items.Item(i - 1).Checked = True Then
                                    ' The visible text becomes the city name in the header, while
                                    ' the second-column code, the same one placed in strCidades,
                                    ' selects that city's data.
                                    istrCidade = lvsCidades.Items.Item(i - 1).Text
                                    lstrItemTab = lvsCidades.Items.Item(i - 1).SubItems(1).Text
                                    istrCidade = istrCidade
                                    ' istrCabec is a form field; each section prefixes it with its
                                    ' group tag before passing it to CabecaRel.
                                    istrCabec = " Municipio de " & istrCidade

                                    ' Groups are tried in a fixed order for every city: AL, then
                                    ' A, then B, then the combined AB section. Each needs its
                                    ' checkbox and at least one matching iblnTar_ flag, and none
                                    ' of these flags are set in this file.
                                    If chkGrupoA.CheckState = CheckState.Checked Then
                                        If iblnTar_AL Then
                                            lblInfo.Text = " Montando Relatório (livres)"
                                            lblInfo.Refresh()
                                            ' Each section calls CabecaRel first, then passes
                                            ' istrCabec_1 and istrCabec_2 to the two routines that
                                            ' follow, so those fields are read only after the
                                            ' header has been set up.
                                            CabecaRel("(AL)" & istrCabec, "")
                                            RelEstat_Operacional("AL", lstrItemTab, istrCabec_1, istrCabec_2)
                                            ImprimeDetalhes("AL", lstrItemTab, istrCabec_1, istrCabec_2)
                                        End If
                                        ' Group A is built when any of five iblnTar_ flags is set,
                                        ' independently of the AL section above, so a city can
                                        ' receive both.
                                        If iblnTar_A4 Or iblnTar_AA Or iblnTar_AS Or iblnTar_AV Or iblnTar_AX Then
                                            lblInfo.Text = " Montando Relatório (Grupo A)"
                                            lblInfo.Refresh()
                                            CabecaRel("(A)" & istrCabec, "")
                                            RelEstat_Operacional("A", lstrItemTab, istrCabec_1, istrCabec_2)
                                            ImprimeDetalhes("A", lstrItemTab, istrCabec_1, istrCabec_2)
                                        End If
                                    End If
                                    If chkGrupoA.CheckState = CheckState.Checked And chkGrupoB.CheckState = CheckState.Checked Then
                                    End If
                                    ' Group B depends only on its own checkbox and the single
                                    ' iblnTar_B flag.
                                    If chkGrupoB.CheckState = CheckState.Checked Then
                                        If iblnTar_B Then
                                            lblInfo.Text = " Montando Relatório (Grupo B)"
                                            lblInfo.Refresh()
                                            CabecaRel("(B)" & istrCabec, "")
                                            RelEstat_Operacional("B", lstrItemTab, istrCabec_1, istrCabec_2)
                                            ImprimeDetalhes("B", lstrItemTab, istrCabec_1, istrCabec_2)
                                        End If
                                    End If
                                    ' The combined section needs both group boxes checked and any
                                    ' one of the seven flags, so it can appear even when only one
                                    ' of the groups has data.
                                    If chkGrupoA.CheckState = CheckState.Checked And chkGrupoB.CheckState = CheckState.Checked Then
                                        If iblnTar_AL Or iblnTar_A4 Or iblnTar_AA Or iblnTar_AS Or iblnTar_AV Or iblnTar_AX Or iblnTar_B Then
                                            lblInfo.Text = " Montando Relatório (Grupo A+B)"
                                            lblInfo.Refresh()
                                            CabecaRel("(A+B)" & istrCabec, "")
                                            RelEstat_Operacional("AB", lstrItemTab, istrCabec_1, istrCabec_2)
                                            ImprimeDetalhes("AB", lstrItemTab, istrCabec_1, istrCabec_2)
                                        End If
                                    End If
                                End If
                            Next i
                        ElseIf cmbModelo.SelectedIndex = 0 Then

                            'Foi pedido para imprimir o total geral(montagem de Tabela Temporária)
                            istrCabec = " Total por Classe"

                            If chkGrupoA.CheckState = CheckState.Checked Then
                                If iblnTar_AL Then
                                    lblInfo.Text = " Montando Relatório (livres)"
                                    lblInfo.Refresh()
                                    CabecaRel("(AL)" & istrCabec, "")
                                    ' An empty code replaces the city code in every grand-total
                                    ' call; apart from that, this branch repeats the per-city
                                    ' order of calls.
                                    RelEstat_Operacional("AL", "", istrCabec_1, istrCabec_2)
                                    ImprimeDetalhes("AL", "", istrCabec_1, istrCabec_2)
                                End If
                                If iblnTar_A4 Or iblnTar_AA Or iblnTar_AS Or iblnTar_AV Or iblnTar_AX Then
                                    lblInfo.Text = " Montando Relatório (Grupo A)"
                                    lblInfo.Refresh()
                                    CabecaRel("(A)" & istrCabec, "")
                                    RelEstat_Operacional("A", "", istrCabec_1, istrCabec_2)
                                    ImprimeDetalhes("A", "", istrCabec_1, istrCabec_2)
                                End If
                            End If

                            If chkGrupoA.CheckState = CheckState.Checked And chkGrupoB.CheckState = CheckState.Checked Then
                            End If

                            If chkGrupoB.CheckState = CheckState.Checked Then
                                If iblnTar_B Then
                                    lblInfo.Text = " Montando Relatório (Grupo B)"
                                    lblInfo.Refresh()
                                    CabecaRel("(B)" & istrCabec, "")
                                    RelEstat_Operacional("B", "", istrCabec_1, istrCabec_2)
                                    ImprimeDetalhes("B", "", istrCabec_1, istrCabec_2)
                                End If
                            End If
                            If chkGrupoA.CheckState = CheckState.Checked And chkGrupoB.CheckState = CheckState.Checked Then
                                If iblnTar_AL Or iblnTar_A4 Or iblnTar_AA Or iblnTar_AS Or iblnTar_AV Or iblnTar_AX Or iblnTar_B Then
                                    lblInfo.Text = " Montando Relatório (Grupo A+B)"
                                    lblInfo.Refresh()
                                    CabecaRel("(A+B)" & istrCabec, "")
                                    RelEstat_Operacional("AB", "", istrCabec_1, istrCabec_2)
                                    ImprimeDetalhes("AB", "", istrCabec_1, istrCabec_2)
                                End If
                            End If
                        End If
                        ' The status reads as finished before the row count is checked, so it also
                        ' stays in place when no report is shown.
                        lblInfo.Text = " Pronto!"
                        lblInfo.Refresh()

                        ' Table names are set by position after adding, which relies on the first
                        ' table landing at index 0 and the second at index 1. The report matches
                        ' its tables by these names.
                        ds_Relatorio.Tables.Add(dt_Relatorio_1)
                        ds_Relatorio.Tables(0).TableName = "REL_FECHAMENTO_FATURAMENTO_1"

                        ds_Relatorio.Tables.Add(dt_Relatorio_2)
                        ds_Relatorio.Tables(1).TableName = "REL_FECHAMENTO_FATURAMENTO_2"

                        ' Only the first table's row count decides; rows in the second table alone
                        ' do not open the report.
                        If ds_Relatorio.Tables(0).Rows.Count = 0 Then
                            MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            ' Binds the filled DataSet to the typed report, replacing the empty
                            ' ReportDocument created at the start.
                            Rep = New rptFechamentoFaturamento
                            Rep.SetDataSource(ds_Relatorio)

                            ' Uses the viewer form's default instance; ShowDialog blocks until the
                            ' user closes it, so the form is re-enabled only after the viewer
                            ' closes.
                            frmViewRelatorios.rpt = Rep
                            frmViewRelatorios.CRViewer.Zoom(100)
                            frmViewRelatorios.Text = "Relatório de Fechamento de Faturamento"
                            frmViewRelatorios.ShowDialog()
                        End If
                    Else
                        lblInfo.Text = ""
                        lblInfo.Refresh()
                    End If
                End If

                ' Reached after the no-city message, the no-records message and the shown report
                ' alike, restoring the state set when the work started.
                LigDesObj(True)
                Me.Cursor = Cursors.Default
            Else
                ' Shown when the period check blocked printing; nothing was disabled, but an
                ' officialization insert made above has already been saved.
                MessageBox.Show("Você não pode imprimir este relatório, pois o mês de faturamento " & istrMesAnoFat & " ainda não foi finalizado.", "Informação", _
                              MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Restores the controls and cursor whatever step failed; Err.Description holds the
            ' text of the exception caught here.
            LigDesObj(True)
            Me.Cursor = Cursors.Default
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", _
                      MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try
    End Sub

    ''' <summary>
    ''' Inserts one invoice through its repository and reports success as a Boolean. Any exception
    ''' is swallowed, so the caller cannot tell why it failed. Success is set through the function
    ''' name, and failure uses an explicit Return.
    ''' </summary>
    Private Function lInsertFatura(ByRef objFatura As dalmera.ENTIDADE.entidadeFatura) As Boolean
        Dim lRepFatura As dalmera.BLL.Repositorio.repositorioFatura = New dalmera.BLL.Repositorio.repositorioFatura

        Try

            lRepFatura.Insert(objFatura)
            lInsertFatura = True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as lInsertFatura for a single invoice item: True after the repository insert
    ''' returns, False on any exception, with no message shown.
    ''' </summary>
    Private Function lInsertFaturaItens(ByRef objFaturaItens As dalmera.ENTIDADE.entidadeFaturaItens) As Boolean
        Dim lRepFaturaItens As dalmera.BLL.Repositorio.repositorioFaturaItens = New dalmera.BLL.Repositorio.repositorioFaturaItens

        Try
            lRepFaturaItens.Insert(objFaturaItens)

            lInsertFaturaItens = True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Sub PreencheCombobox()
        'Este metodo vai preencher os combobox de rotas
        Try

            ' The start combo is filled before the end combo, so if the first call throws, the end
            ' combo is left unfilled and only the error message with this routine's name appears.
            PreencherRotasNF(cmbRotaIni, "Ini")
            PreencherRotasNF(cmbRotaFim, "Fim")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


End Class
