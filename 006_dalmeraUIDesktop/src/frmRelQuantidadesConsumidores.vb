' Builds one of two database reports from this form: a list of consumers flagged by whether they
' have any consumer unit, or a list of consumer units filtered by situation. The print button
' checks the situation boxes and loads company header data. It then hands a report name to lPrint,
' which queries the database, puts the rows in a DataSet, and either exports them to an .xlsx file
' or opens a Crystal Reports document in frmViewRelatorios. Loading the form drops and recreates
' the table AUX_REL_QTD_CONSUMIDORES, closing it drops the table again, and sCarregaDados refills
' that table row by row. A pair of flags keeps the situation checkboxes and their "all" box in
' step without their change handlers re-triggering each other.
Imports GemBox.Spreadsheet
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Public Class frmRelQuantidadesConsumidores

    ''' <summary>
    ''' Set to 1 while chkTodos pushes its state onto the three situation boxes, so their change
    ''' handlers leave chkTodos alone during that cascade.
    ''' </summary>
    Private flgSender As Integer
    ''' <summary>
    ''' Set to 1 while an individual situation box updates chkTodos, so the chkTodos branch does not
    ''' copy its new value back over the individual boxes.
    ''' </summary>
    Private flgSender1 As Integer

    ''' <summary>
    ''' Company header values, passed to sDadosEmpresa before each report and then sent to the
    ''' Crystal report as parameters in lPrint.
    ''' </summary>
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    Private LImagem() As Byte
    ''' <summary>
    ''' Form-level table filled by sCarregaDados; lPrint declares its own local dt, which hides this
    ''' one inside that method.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Entity and repository pair used only for the statements that drop and create the auxiliary
    ''' table.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Second pair used for the report queries and the auxiliary-table deletes and inserts;
    ''' QUERY_NAME is overwritten before each call.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Validates the selection, loads company data and picks the report from the radio buttons: the
    ''' consumer option prints the consumer report, and any other state prints the consumer-unit
    ''' report.
    ''' </summary>
    Private Sub cmd_imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_imprimir.Click
        Try
            'Verificação realizada em casos que a situação selecionada seja UC
            If rdbUnidConsumidora.Checked = True AndAlso
                chkCortado.Checked = False AndAlso
                chkLigado.Checked = False AndAlso
                chkDesligado.Checked = False AndAlso
                chkTodos.Checked = False Then
                MessageBox.Show("Para realizar o Relatorio por Unidade Consumidora é necessário selecionar ao menos uma situação!", "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Runs before either report so the header parameters set in lPrint carry the company
            ' data.
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            If rdbConsumidor.Checked = True Then

                Call lPrint("rptRelTotalConsumidores")

            Else

                Call lPrint("rptRelTotalUnidadesConsumidoras")

            End If


        Catch ex As Exception
            ' Err.Description reflects the caught exception here, because Visual Basic sets Err
            ' when a Catch block takes an exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmd_imprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query for the named report, wraps the result in a DataSet, and then either exports
    ''' it to Excel or shows it in frmViewRelatorios; names other than the two handled ones do
    ''' nothing. The Finally block closes and disposes the report on every path, including the early
    ''' Exit Sub. This is possible because ShowDialog is modal and returns only after the viewer
    ''' closes.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim crpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Dim dt As DataTable
            Dim drRegistro As DataRow
            Dim SQLCMD As String
            Dim wCondicao As String

            If vNomeRPT = "rptRelTotalConsumidores" Then
                Dim cs_dt As New DataTable
                Dim dr As DataRow

                cs_dt.Columns.Add("CONSID", GetType(Integer))
                cs_dt.Columns.Add("NOME", GetType(String))
                cs_dt.Columns.Add("TEM_UC", GetType(String))

                Dim ds As DataSet = New DataSet
                SQLCMD = ""
                ' The LEFT JOIN keeps consumers with no UC_FATURAMENTO row; for them b.cons_id is
                ' NULL, IFNULL turns it into 0 and TEM_UC becomes 'sem', otherwise 'com'. DISTINCT
                ' collapses a consumer with several units into one row, since only consumer
                ' columns and the flag are selected.
                SQLCMD = "SELECT DISTINCT A.CONSREG AS CONSID, A.NOME, IF(IFNULL(b.cons_id, 0) = 0, 'sem', 'com') AS TEM_UC FROM CONSUM A "
                SQLCMD &= "LEFT JOIN UC_FATURAMENTO B ON A.CONSREG = B.CONS_ID "
                SQLCMD &= "LEFT JOIN CLASSE C ON B.CLAS = C.CODIGO "
                ' WHERE 1 = 1 lets AND conditions be appended without checking whether one is the
                ' first.
                SQLCMD &= "WHERE 1 = 1 "
                SQLCMD &= "ORDER BY A.CONSREG "
                objAtualizaBancoDados.QUERY_NAME = SQLCMD
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each rw As DataRow In dt.Rows
                        cs_dt.Rows.Add(rw("CONSID"),
                                           rw("NOME"),
                                           rw("TEM_UC"))
                    Next
                End If

                ' The queried table itself goes into the DataSet and is renamed
                ' REL_QTD_CONSUMIDORES after being added.
                ds.Tables.Add(dt)
                ds.Tables(0).TableName = "REL_QTD_CONSUMIDORES"


                ' An empty result stops here with a notice; Finally still runs, with crpt still
                ' Nothing.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' With the Excel box checked only the spreadsheet is produced, and no Crystal
                ' report is created.
                If chkExcel.Checked Then
                    ExportXLS_GemBox(dt) 'monta a planilha
                Else

                    crpt = New rptRelTotalConsumidores
                    crpt.SetDataSource(ds)

                    crpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    crpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    crpt.SetParameterValue("cepempresa", sCepEmpresa)
                    crpt.SetParameterValue("ufempresa", sUFempresa)
                    crpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    crpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    crpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    crpt.SetParameterValue("websiteempresa", sWebEmpresa)
                    crpt.SetParameterValue("NomeRel", "Relatório de Quantidade de Consumidores")

                    ' The analytic layout shades the first group header gray and starts a new page
                    ' before the first group footer; the synthetic layout suppresses the second
                    ' group header and keeps the first one white.
                    If rdbRelAnalitico.Checked Then
                        'Final do Bloco (Cor Cinza)
                        crpt.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.BackgroundColor = Color.LightGray
                        crpt.ReportDefinition.Sections("GroupFooterSection1").SectionFormat.EnableNewPageBefore = True
                    Else 'Sintetico

                        crpt.ReportDefinition.Sections("GroupHeaderSection2").SectionFormat.EnableSuppress = True
                        crpt.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.BackgroundColor = Color.White

                    End If

                    ' The viewer form's default instance is reused; ShowDialog blocks until it
                    ' closes, and only then does Finally dispose crpt.
                    frmViewRelatorios.rpt = crpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Consumidores"
                    frmViewRelatorios.ShowDialog()

                End If
            End If

            If vNomeRPT = "rptRelTotalUnidadesConsumidoras" Then

                Dim cs_dt As New DataTable
                Dim dr As DataRow

                cs_dt.Columns.Add("CONSREG", GetType(String))
                cs_dt.Columns.Add("NOME", GetType(String))
                cs_dt.Columns.Add("ZONA", GetType(String))
                cs_dt.Columns.Add("LIVRO", GetType(String))
                cs_dt.Columns.Add("CONTA", GetType(String))
                cs_dt.Columns.Add("SITUACAO", GetType(String))
                cs_dt.Columns.Add("CODIGO", GetType(String))
                cs_dt.Columns.Add("DESCRICAO", GetType(String))

                Dim ds As DataSet = New DataSet
                SQLCMD = ""
                SQLCMD &= "SELECT "
                SQLCMD &= "A.CONSREG, A.NOME, "
                SQLCMD &= "B.ZONA, B.LIVRO, B.CONTA, B.SITUACAO, "
                SQLCMD &= "C.CODIGO, C.DESCRICAO, DATE_FORMAT(IF(B.SITUACAO IN ('D', 'I'), B.DATA_DESLIGAMENTO, IF(B.SITUACAO = 'C', B.DATA_CORTE, B.DATA_LIGACAO)), '%d/%m/%Y') AS `DATA`"
                SQLCMD &= "FROM CONSUM A "
                SQLCMD &= "INNER JOIN UC_FATURAMENTO B ON A.CONSREG = B.CONS_ID "
                SQLCMD &= "INNER JOIN CLASSE C ON B.CLAS = C.CODIGO "
                SQLCMD &= "WHERE 1 = 1 "

                ' chkTodos adds no filter, so every situation is listed, including values other
                ' than C, L and D.
                If chkTodos.Checked Then
                    SQLCMD &= ""
                Else
                    ' Each checked box appends a quoted code with no separator, and the Replace
                    ' below inserts the commas. For example, Cortado plus Desligado gives 'C''D',
                    ' which becomes 'C', 'D'; all three boxes give 'C', 'L', 'D'.
                    If chkCortado.Checked Then
                        wCondicao = wCondicao & "'C'"
                    End If
                    If chkLigado.Checked Then
                        wCondicao = wCondicao & "'L'"
                    End If
                    If chkDesligado.Checked Then
                        wCondicao = wCondicao & "'D'"
                    End If
                    SQLCMD = SQLCMD & "AND B.SITUACAO IN (" & wCondicao.Replace("''", "', '") & ")"

                End If
                ' FIELD orders situations L, D, C within each class; MySQL gives any other
                ' situation position 0, so those sort before L.
                SQLCMD &= "ORDER BY C.CODIGO, FIELD(SITUACAO, 'L', 'D', 'C'), A.CONSREG, ZONA, LIVRO, CONTA"

                objAtualizaBancoDados.QUERY_NAME = SQLCMD
                dt = repositorioAtualizaBancoDados.Consultar2(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each rw As DataRow In dt.Rows
                        cs_dt.Rows.Add(rw("CONSREG"),
                                       rw("NOME"),
                                       rw("ZONA"),
                                       rw("LIVRO"),
                                       rw("CONTA"),
                                       rw("SITUACAO"),
                                       rw("CODIGO"),
                                       rw("DESCRICAO"))
                    Next
                End If
                ds.Tables.Add(dt)
                ds.Tables(0).TableName = "REL_QTD_UNIDADES_CONSUMIDORAS"

                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If chkExcel.Checked Then
                    ExportXLS_GemBox(dt) 'monta a planilha
                Else

                    crpt = New rptRelTotalUnidadesConsumidoras
                    crpt.SetDataSource(ds)

                    crpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    crpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    crpt.SetParameterValue("cepempresa", sCepEmpresa)
                    crpt.SetParameterValue("ufempresa", sUFempresa)
                    crpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    crpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    crpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    crpt.SetParameterValue("websiteempresa", sWebEmpresa)
                    crpt.SetParameterValue("NomeRel", "Relatório de Quantidade de Unidades Consumidoras")


                    ' The analytic layout shades the seventh group footer gray; the synthetic
                    ' layout suppresses the third group header and whitens the second.
                    If rdbRelAnalitico.Checked Then
                        'Final do Bloco (Cor Cinza)
                        crpt.ReportDefinition.Sections("GroupFooterSection7").SectionFormat.BackgroundColor = Color.LightGray
                    Else 'Sintetico
                        crpt.ReportDefinition.Sections("GroupHeaderSection3").SectionFormat.EnableSuppress = True
                        crpt.ReportDefinition.Sections("GroupHeaderSection2").SectionFormat.BackgroundColor = Color.White

                    End If

                    frmViewRelatorios.rpt = crpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório Unidades Consumidoras"
                    frmViewRelatorios.ShowDialog()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro:    " & Err.Description & " - Rotina: lprint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' crpt stays Nothing on the Excel path and on the empty-result exits, so this guard
            ' skips closing a report that was never created.
            If crpt IsNot Nothing Then
                crpt.Close()
                crpt.Dispose()
            End If
        End Try

    End Sub

    Private Sub cmd_fechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_fechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties AUX_REL_QTD_CONSUMIDORES and refills it with one row per distinct consumer and class
    ''' pair from the joined tables, advancing the progress bar after each row. Each insert is a
    ''' separate Execute call, so an exception midway leaves the rows inserted so far in place and
    ''' shows the error.
    ''' </summary>
    Private Sub sCarregaDados()

        Try

            Dim SQLCMD As String = ""

            SQLCMD = ""
            SQLCMD = SQLCMD & "delete from AUX_REL_QTD_CONSUMIDORES"
            objAtualizaBancoDados.QUERY_NAME = SQLCMD
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            SQLCMD = ""

            SQLCMD &= "SELECT DISTINCT a.consreg, c.descricao, c.codigo "
            SQLCMD &= " FROM consum a INNER JOIN uc_faturamento b ON (a.consreg =  b.cons_id) "
            SQLCMD &= " INNER JOIN Classe c ON(b.clas = c.codigo) "
            SQLCMD &= " ORDER BY consreg"
            objAtualizaBancoDados.QUERY_NAME = SQLCMD

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


            If dt.Rows.Count > 0 Then

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                For Each dr As DataRow In dt.Rows

                    ' DBNull is replaced before use; for the description that gives an empty class
                    ' name.
                    Dim sClasse As String = IIf(IsDBNull(dr("descricao")) = True, "", dr("descricao"))
                    Dim iConsID As Integer = IIf(IsDBNull(dr("consreg")) = True, "", dr("consreg"))
                    Dim iClasID As Integer = IIf(IsDBNull(dr("codigo")) = True, "", dr("codigo"))

                    SQLCMD = ""

                    SQLCMD &= "insert into AUX_REL_QTD_CONSUMIDORES(CLASSE,CONSID,CLASSID) VALUES ('"
                    ' Backslashes and single quotes are doubled so the text stays inside the SQL
                    ' literal: Rural 'A'\B is sent as 'Rural ''A''\\B'.
                    SQLCMD &= sClasse.Replace("\", "\\").Replace("'", "''") & "','"
                    ' The integer IDs are also written inside quotes, matching the varchar columns
                    ' created by sCriaTabelaAuxiliar.
                    SQLCMD &= iConsID & "','"
                    SQLCMD &= iClasID & "' )"

                    objAtualizaBancoDados.QUERY_NAME = SQLCMD
                    repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    ' DoEvents lets the form repaint the progress bar and labels between inserts,
                    ' since the loop runs on the UI thread.
                    Application.DoEvents()

                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaDados" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Drops and recreates AUX_REL_QTD_CONSUMIDORES with three nullable varchar columns, so each
    ''' form opening starts from an empty table. It uses the Exec pair, leaving the report entity's
    ''' QUERY_NAME untouched.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()

        Try

            Dim SQLCMD As String = ""

            SQLCMD = ""
            ' When the drop succeeds, the IF NOT EXISTS below always creates the table with this
            ' layout, even if a table with other columns existed before.
            SQLCMD = "DROP TABLE IF EXISTS `AUX_REL_QTD_CONSUMIDORES`"
            objExecAtualizaBancoDados.QUERY_NAME = SQLCMD
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            SQLCMD = ""
            SQLCMD &= "CREATE TABLE IF NOT EXISTS `AUX_REL_QTD_CONSUMIDORES` (" & vbNewLine
            SQLCMD &= "  `CLASSE`          varchar(100) DEFAULT NULL, " & vbNewLine
            SQLCMD &= "  `CONSID`          varchar(20) DEFAULT NULL, " & vbNewLine
            SQLCMD &= "  `CLASSID`         varchar(20) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = SQLCMD
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmRelQuantidadesConsumidores_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call sCriaTabelaAuxiliar()

    End Sub

    ''' <summary>
    ''' Mirrors the load handler by dropping the auxiliary table; an error is only shown, since
    ''' FormClosed runs after the form has already closed.
    ''' </summary>
    Private Sub frmRelQuantidadesConsumidores_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            Dim SQLCMD As String = ""

            SQLCMD = ""
            SQLCMD = "DROP TABLE IF EXISTS `AUX_REL_QTD_CONSUMIDORES`"
            objExecAtualizaBancoDados.QUERY_NAME = SQLCMD
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four boxes. A change to chkTodos copies its state to the three
    ''' situation boxes, and a change to any of those checks chkTodos only when all three are
    ''' checked. For example, with all checked, unchecking chkLigado sets flgSender1 and clears
    ''' chkTodos; the chkTodos branch then sees flgSender1 = 1 and leaves the other two boxes
    ''' checked.
    ''' </summary>
    Private Sub chkTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodos.CheckedChanged, chkLigado.CheckedChanged, chkCortado.CheckedChanged, chkDesligado.CheckedChanged
        If sender Is chkTodos Then
            If flgSender1 = 0 Then
                flgSender = 1
                chkCortado.Checked = chkTodos.Checked
                chkLigado.Checked = chkTodos.Checked
                chkDesligado.Checked = chkTodos.Checked
                flgSender = 0
            End If
        Else
            If flgSender = 0 Then
                flgSender1 = 1
                If chkCortado.Checked And chkLigado.Checked And chkDesligado.Checked Then
                    chkTodos.Checked = True
                Else
                    chkTodos.Checked = False
                End If
                flgSender1 = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when rdbConsumidor changes state; the situation group is enabled only while the
    ''' consumer-unit option is checked, because situations filter only that report.
    ''' </summary>
    Private Sub rdbConsumidor_CheckedChanged(sender As Object, e As EventArgs) Handles rdbConsumidor.CheckedChanged
        'Seleciona situação para UC ou desabilita para C
        grpSituacao.Enabled = rdbUnidConsumidora.Checked
    End Sub

    ''' <summary>
    ''' Writes the DataTable to a new one-sheet workbook, with bold column names in row 0 and one
    ''' DataTable row per following row. It then asks the user for a folder and saves an .xlsx
    ''' there; cancelling the folder dialog saves nothing.
    ''' </summary>
    Public Sub ExportXLS_GemBox(ByVal dt As DataTable)
        'This method exports a DataTable to xls and xlsx formats using GemBox.Spreadsheet.
        Dim ef As New ExcelFile With {.DefaultFontName = "Calibri", .DefaultFontSize = 220}

        'Create a worksheet.
        Dim ws As Object = ef.Worksheets.Add("Plan1")

        ' ws is typed Object, so calls on it are bound at run time. Number formats are set on
        ' whole columns by DataType: Integer and Long get thousands separators (a Long 12345 shows
        ' as 12,345), Decimal and Double get two decimals, dates get day/month/year, and anything
        ' else gets text format.
        For i As Integer = 0 To dt.Columns.Count - 1
            ws.Cells(0, i).Style.Font.Weight = ExcelFont.BoldWeight
            ws.Cells(0, i).Value = dt.Columns(i).ColumnName
            Select Case dt.Columns(i).DataType
                Case GetType(Integer), GetType(Long)
                    ws.Columns(i).Style.NumberFormat = "#,##0"
                Case GetType(Decimal), GetType(Double)
                    ws.Columns(i).Style.NumberFormat = "#,##0.00"
                Case GetType(Date), GetType(DateTime)
                    ws.Columns(i).Style.NumberFormat = "dd/MM/yyyy"
                Case Else
                    ws.Columns(i).Style.NumberFormat = "@"

            End Select
        Next

        ' Data starts at row 1 because row 0 holds the headers.
        For linha As Integer = 0 To dt.Rows.Count - 1
            For coluna As Integer = 0 To dt.Columns.Count - 1
                ws.Cells(linha + 1, coluna).Value = dt.Rows(linha)(coluna)
            Next
        Next

        ' CalculateMaxUsedColumns returns a count, so subtracting 1 gives the last column index to
        ' autofit.
        Dim ultimo_Col As Int32 = ws.CalculateMaxUsedColumns() - 1  'obtem o último indice da coluna não vazia
        For uC As Integer = 0 To ultimo_Col
            ws.Columns(uC).AutoFit()
        Next

        Try
            Using fld As New FolderBrowserDialog
                fld.Description = "Selecione a pasta para salvar o arquivo"
                fld.ShowNewFolderButton = True

                If fld.ShowDialog() = DialogResult.OK Then
                    ' The file name carries today's date as day_month_year, so two exports on the
                    ' same day to the same folder use the same path.
                    Dim caminho As String = String.Format("{0}\Lista_Consumidores_Cortados_{1}.xlsx", fld.SelectedPath, DateTime.Now.ToString("dd_MM_yyyy"))
                    ef.SaveXlsx(caminho)
                    MsgBox("Concluído!" & vbNewLine & caminho, vbInformation)
                End If
            End Using
        Catch ex As Exception
            ' Only the folder choice and save are inside this Try; errors while filling the sheet
            ' reach the handler in lPrint.
            MsgBox("Erro ao gravar o arquivo!" & vbNewLine & ex.Message, vbExclamation)
        End Try

    End Sub
End Class
