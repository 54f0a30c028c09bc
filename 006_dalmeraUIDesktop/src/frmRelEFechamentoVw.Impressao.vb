' Builds the closing billing report for the chosen year and month and the cities checked in
' lvsCidades, and then either exports it to an Excel sheet or shows it in a report viewer. lPrint
' reads the form and, when asked, records the month as official. It then creates two temporary
' tables, has MontaTabela load them for the selected cities, and takes one of three outputs: a
' sheet filled by sGeraPlan, a sheet filled by sGeraPlanDiversos, or a two-table DataSet bound to
' rptFechamentoFaturamento and shown in frmViewRelatorios. The DataSet, its tables, the Excel
' objects and the header strings are form-level fields, which lPrint sets up before it calls the
' routines that follow. FechaExcel ends every Excel export, whether or not the save succeeded.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Imports Microsoft.Office.Interop
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one print or export for the current state of the form. Any exception raised inside
    ''' lands in the Catch at the end, which shows the error text and gives the controls back to the
    ''' user. This includes a year that is not numeric, a failed Excel call or a failed database
    ''' call.
    ''' </summary>
    Private Sub lPrint()
        Dim iintCont As Short
        Dim istrTexto As String
        Dim iblnOK As Boolean
        Dim AnoMesL As Double
        Dim lstrRef As String
        Dim flan As New EntidadeRelatorioOficializado
        Dim fbll1 As New RepositorioRelatorioOficializado
        Dim flan2 As New EntidadeTempEstatisItens
        Dim fbll2 As New RepositorioTempEstatisItens
        Dim flan3 As New EntidadeTempEstatis
        Dim fbll3 As New RepositorioTempEstatis
        Dim _reportdocument As New CrystalDecisions.CrystalReports.Engine.ReportDocument()

        Try
            lstrOficial = ""
            ' The year text and the selected month item text are joined before they are converted.
            ' For example, year text 1234 and item text 05 give the string 123405, which becomes
            ' the Double 123405. Text that is not numeric makes CDbl throw, and the run goes
            ' straight to the Catch.
            AnoMesL = CDbl(txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex))

            ' A row in relatorio_oficializado with this anomes marks the month as already
            ' official. lstrOficial is reset to empty just above, so a value left by an earlier
            ' run never carries over into this one.
            If ModuloGlobal.VerificaExisteRegistroRet("relatorio_oficializado", "anomes = " & AnoMesL) Then
                lstrOficial = "S"
            End If

            ' Ticking the box inserts the month only when the lookup found no row, so repeated
            ' runs never add a second record for the same anomes. After this block lstrOficial
            ' reads S whenever the month is official, whether it was found or was just inserted.
            If chkOficial.CheckState = CheckState.Checked Then
                If lstrOficial <> "S" Then
                    flan.ANOMES = AnoMesL
                    fbll1.Insert(flan)
                    lstrOficial = "S"
                End If
            End If

            iblnOK = True

            If Not iblnTotalizado Then 'falso para chkTotalizado
                If Not iblnAnual Then 'falso para chb_anual
                End If
            End If

            If iblnOK = True Then
                ilngControleLinha = 769
                ' From here on iblnOK is reused to mean that at least one city is checked. It is
                ' cleared before the loop and set only by a checked item.
                iblnOK = False

                lstrRef = ""
                istrTexto = ""

                With lvsCidades
                    ' Builds a quoted, comma-separated list from the second column of each checked
                    ' item. For example, checked items whose column texts are A1 and B2 give
                    ' 'A1','B2', with a trailing comma.
                    For iintCont = 0 To .Items.Count - 1
                        If .Items.Item(iintCont).Checked = True Then
                            iblnOK = True
                            istrTexto = istrTexto & "'" & .Items.Item(iintCont).SubItems.Item(1).Text & "',"
                        End If
                    Next
                End With

                ' Drops the trailing comma, so the example becomes 'A1','B2'. The test is needed
                ' because with nothing checked the string is empty, and Left with a length of -1
                ' would throw.
                If Not Trim(istrTexto) = "" Then
                    istrTexto = Strings.Left(istrTexto, Len(istrTexto) - 1)
                End If

                ' With no city checked the run stops here with a message. It still falls through
                ' to the LigDesObj(True) and cursor reset further down.
                If Not iblnOK Then
                    MessageBox.Show("Você deve ao menos selecionar uma cidade na lista", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Cursor = Cursors.WaitCursor

                    ' Called with False before the long work. Every return path after this point
                    ' calls it again with True: the missing-folder exit, the no-records exit, the
                    ' normal end and the Catch.
                    LigDesObj(False)

                    lblInfo.Text = " Montando dados para exibição..."
                    lblInfo.Refresh()

                    ' Table names come from form-level fields, so every run uses the same names.
                    ' Both tables are created here, before MontaTabela is asked to fill them.
                    flan3.TABLE = istrTabTemp
                    flan2.TABLE = istrTabTempItens

                    fbll3.Execute_1(flan3) 'cria tabela temporaria
                    fbll2.Execute_1(flan2) 'cria tabela temporaria para itens

                    ' Both export options need a destination file name in txtArq. Without one, the
                    ' form is re-enabled and the focus is moved to the folder button so the user
                    ' can pick one.
                    If (chk_exportacaoDiversos.Checked Or chkPlanilha.Checked) And txtArq.Text = "" Then
                        MessageBox.Show("Para geração da planilha você deve informar o local de destino onde será salvo a planilha.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        LigDesObj(True)
                        cmdPasta.Focus()
                        Cursor = Cursors.Default
                        Exit Sub
                    End If

                    ' MontaTabela gets the quoted city list and returns False when nothing could
                    ' be loaded. In that case the status label is only cleared and no output is
                    ' produced.
                    If MontaTabela(istrTexto) Then 'Carrega registros no tabela
                        'montar Relatorio
                        lblInfo.Text = " Montando Relatório..."
                        lblInfo.Refresh()

                        ' A new DataSet and a new first table are made on every run, so no rows or
                        ' columns survive from an earlier report. The report reads these columns
                        ' by name, so renaming or dropping one breaks the report.
                        ds_Relatorio = New DataSet
                        dt_Relatorio_1 = New DataTable

                        ' The first table gets 60 columns from GRUPO101 to GRUPO160, then 58 from
                        ' GRUPO201 to GRUPO258, then 39 from GRUPO301 to GRUPO339. After those
                        ' come GRUPO400, two _b columns, 38 columns from GRUPO401 to GRUPO438,
                        ' seven header, type and company text columns and IMAGE, for 206 columns
                        ' in all.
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
                        dt_Relatorio_1.Columns.Add("GRUPO339", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO400", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO401_b", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO402_b", GetType(String))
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
                        dt_Relatorio_1.Columns.Add("GRUPO435", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO436", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO437", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO438", GetType(String))
                        ' These seven text columns sit on the same row as the GRUPO values, so
                        ' each row carries its own headers and company details next to its
                        ' figures.
                        dt_Relatorio_1.Columns.Add("CABECALHO01", GetType(String))
                        dt_Relatorio_1.Columns.Add("CABECALHO02", GetType(String))
                        dt_Relatorio_1.Columns.Add("GRUPO", GetType(String))
                        dt_Relatorio_1.Columns.Add("TIPO", GetType(String))
                        dt_Relatorio_1.Columns.Add("NOMEEMPRESA", GetType(String))
                        dt_Relatorio_1.Columns.Add("ENDERECOEMPRESA", GetType(String))
                        dt_Relatorio_1.Columns.Add("FONESITEEMPRESA", GetType(String))
                        ' IMAGE is the only column that is not text. It holds raw bytes, for
                        ' example a picture for the report.
                        dt_Relatorio_1.Columns.Add("IMAGE", GetType(Byte()))

                        ' The second table is a flat list of typed code, description, value and
                        ' total lines. It carries the same two header columns as the first table.
                        dt_Relatorio_2 = New DataTable

                        dt_Relatorio_2.Columns.Add("TIPO", GetType(String))
                        dt_Relatorio_2.Columns.Add("CODIGO", GetType(String))
                        dt_Relatorio_2.Columns.Add("DESCRICAO", GetType(String))
                        dt_Relatorio_2.Columns.Add("VALOR", GetType(String))
                        dt_Relatorio_2.Columns.Add("TOTAL", GetType(String))
                        dt_Relatorio_2.Columns.Add("CABECALHO01", GetType(String))
                        dt_Relatorio_2.Columns.Add("CABECALHO02", GetType(String))

                        ' Only one output is produced per run. The plain sheet wins over the other
                        ' export when both boxes are ticked, and the report viewer is used only
                        ' when neither is ticked. The export branches never add the tables to
                        ' ds_Relatorio.
                        If chkPlanilha.Checked Then
                            'Gera Planilha
                            ' Variáveis úteis para preencher argumentos de chamada 
                            '    ao Excel que não foram especificados. 
                            Dim ExcelID As Object

                            ' Como esses argumentos são do tipo Object, é necessário 
                            ' passar um valor inicial e, se você quiser omitir um 
                            ' argumento, passar o valor inicial. 
                            ExcelID = System.Reflection.Missing.Value  'Utilizado para preenchimento do argumento permTemplatePath do objeto ExcelAPP.workbooks.Add  

                            ' A new Excel instance is started for each export and ended with Quit
                            ' once the export finishes or fails.
                            ExcelAPP = New Excel.Application
                            ' This Try starts only after the Excel application exists, so
                            ' FechaExcel always has an instance to quit. If starting Excel fails,
                            ' the error goes straight to the outer Catch.
                            Try
                            ' Passing Missing.Value as the template makes Add create a workbook
                            ' with the default sheets.
                            ExcelPasta = CType(ExcelAPP.Workbooks.Add(ExcelID), Microsoft.Office.Interop.Excel.Workbook) 'cria pasta excel

                            ' With every argument missing, Excel adds one new worksheet at its
                            ' default position, and that sheet becomes the target of the export.
                            ExcelPlanilha = CType(ExcelPasta.Worksheets.Add(System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value), Microsoft.Office.Interop.Excel.Worksheet)

                            ' The sheet is named and activated, and the form-level ExcelPlanilha
                            ' is set, before sGeraPlan is called, so the filling code always finds
                            ' the new sheet in place.
                            ExcelPlanilha.Name = "Plan1"
                            ExcelPlanilha.Activate()

                            lblInfo.Text = " Montando Planilha"
                            lblInfo.Refresh()

                            sGeraPlan()
                            ' Saves to the full path typed in txtArq. Every other SaveAs argument
                            ' is left missing, so Excel applies its defaults, including the file
                            ' format.
                            ExcelPlanilha.SaveAs(txtArq.Text, Reflection.Missing.Value, _
                                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                            System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                            ' The workbook is closed only after a successful save. If the save
                            ' throws, the Finally still quits Excel, and the error then reaches
                            ' the outer Catch without the success message.
                            ExcelPasta.Close()
                            Finally
                                FechaExcel()
                            End Try
                            ' Reached only when filling, saving and closing all finished without
                            ' an exception.
                            MessageBox.Show("Planilha gerada com sucesso !", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ElseIf chk_exportacaoDiversos.Checked Then
                            'Gera Planilha
                            ' Variáveis úteis para preencher argumentos de chamada 
                            '    ao Excel que não foram especificados. 
                            Dim ExcelID As Object

                            ' Como esses argumentos são do tipo Object, é necessário 
                            ' passar um valor inicial e, se você quiser omitir um 
                            ' argumento, passar o valor inicial. 
                            ExcelID = System.Reflection.Missing.Value  'Utilizado para preenchimento do argumento permTemplatePath do objeto ExcelAPP.workbooks.Add  

                            ' Same sequence as the sheet export above: create a workbook, add the
                            ' Plan1 sheet, fill it, save it to txtArq and close it, with
                            ' FechaExcel in the Finally. The only difference is that
                            ' sGeraPlanDiversos fills the sheet.
                            ExcelAPP = New Excel.Application
                            Try
                            ExcelPasta = CType(ExcelAPP.Workbooks.Add(ExcelID), Microsoft.Office.Interop.Excel.Workbook) 'cria pasta excel


                            ExcelPlanilha = CType(ExcelPasta.Worksheets.Add(System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value), Microsoft.Office.Interop.Excel.Worksheet)

                            ExcelPlanilha.Name = "Plan1"
                            ExcelPlanilha.Activate()

                            lblInfo.Text = " Montando Planilha"
                            lblInfo.Refresh()

                            sGeraPlanDiversos()
                            ExcelPlanilha.SaveAs(txtArq.Text, Reflection.Missing.Value, _
                                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                        System.Reflection.Missing.Value, System.Reflection.Missing.Value, _
                                            System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                            ExcelPasta.Close()
                            Finally
                                FechaExcel()
                            End Try
                            ' As in the first export, this message shows only when no step of the
                            ' export threw.
                            MessageBox.Show("Planilha gerada com sucesso !", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Else
                            'Traz cabecalho
                            istrCabec = " Total por Classe"

                            lblInfo.Text = " Montando Relatório (Grupo A)"
                            lblInfo.Refresh()

                            ' Groups A and B together are passed as AB, and either group alone as
                            ' A or B. In each case CabecaRel runs before the statistics and detail
                            ' calls, with the same header text and header fields. If neither box
                            ' is checked, none of these calls run, the fresh first table stays
                            ' empty, and the no-records message below ends the run.
                            If chkGrupoA.Checked And chkGrupoB.Checked Then
                                CabecaRel("(AB)" & istrCabec, "")
                                RelEstat_Operacional("AB", "", istrCabec_1, istrCabec_2)
                                ImprimeDetalhes("AB", "", istrCabec_1, istrCabec_2)
                            ElseIf chkGrupoA.Checked Then
                                CabecaRel("(A)" & istrCabec, "")
                                RelEstat_Operacional("A", "", istrCabec_1, istrCabec_2)
                                ImprimeDetalhes("A", "", istrCabec_1, istrCabec_2)
                            ElseIf chkGrupoB.Checked Then
                                CabecaRel("(B)" & istrCabec, "")
                                RelEstat_Operacional("B", "", istrCabec_1, istrCabec_2)
                                ImprimeDetalhes("B", "", istrCabec_1, istrCabec_2)
                            End If

                            lblInfo.Text = " Pronto!"
                            lblInfo.Refresh()

                            ' The tables are added to the DataSet only on this path. Their names
                            ' must be these two, because the report matches its data tables by
                            ' name.
                            ds_Relatorio.Tables.Add(dt_Relatorio_1)
                            ds_Relatorio.Tables(0).TableName = "REL_FECHAMENTO_FATURAMENTO_1"

                            ds_Relatorio.Tables.Add(dt_Relatorio_2)
                            ds_Relatorio.Tables(1).TableName = "REL_FECHAMENTO_FATURAMENTO_2"

                            ' Only the first table is tested. If it has no rows, the report is not
                            ' opened, even if the second table has lines.
                            If ds_Relatorio.Tables(0).Rows.Count = 0 Then
                                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                LigDesObj(True)
                                Cursor = Cursors.Default
                                Exit Sub
                            End If

                            ' A new typed report instance is made for every run, and the DataSet
                            ' is bound to it before it is handed to the viewer.
                            _reportdocument = New rptFechamentoFaturamento

                            _reportdocument.SetDataSource(ds_Relatorio)

                            frmViewRelatorios.rpt = _reportdocument
                            frmViewRelatorios.CRViewer.Zoom(100)

                            frmViewRelatorios.Text = "Relatório de Fechamento de Faturamento"
                            ' ShowDialog blocks until the viewer is closed. The form's controls
                            ' are therefore re-enabled only after the user closes the report.
                            frmViewRelatorios.ShowDialog()
                        End If

                    Else
                        ' Reached when MontaTabela returns False. Only the progress text is
                        ' cleared, and the shared re-enable below still runs.
                        lblInfo.Text = ""
                        lblInfo.Refresh()

                    End If

                End If

                ' Shared end of the normal paths: no city checked, no data loaded, an export done,
                ' or the viewer closed.
                LigDesObj(True)

                Cursor = Cursors.Default

            Else
                MessageBox.Show("Você não pode imprimir este relatório, pois o mês de faturamento " & istrMesAnoFat & " ainda não foi finalizado.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch rr As Exception
            ' The message takes its text from Err.Description and names the routine. The form is
            ' then re-enabled, because the failure may have happened while LigDesObj(False) was in
            ' effect.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDesObj(True)
            Cursor = Cursors.Default
        End Try
    End Sub

    ' Ends the export's Excel whether the sheet was saved or not, without asking to save, and
    ' releases its COM objects (the stand-in's are not COM).
    Private Sub FechaExcel()
        ExcelAPP.DisplayAlerts = False
        ' Quit comes before the release loop, so Excel is told to close while all three references
        ' are still live.
        ExcelAPP.Quit()
        ' Releases in order sheet, workbook, application, which is the reverse of the order in
        ' which they were created. The check skips any field that is Nothing, or that is not a COM
        ' object, instead of passing it to ReleaseComObject.
        For Each objeto As Object In New Object() {ExcelPlanilha, ExcelPasta, ExcelAPP}
            If objeto IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(objeto) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objeto)
        Next
        ' The fields are cleared so that the next export starts from new objects and never touches
        ' released wrappers.
        ExcelPlanilha = Nothing
        ExcelPasta = Nothing
        ExcelAPP = Nothing
    End Sub
End Class
