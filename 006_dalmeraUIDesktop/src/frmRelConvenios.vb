' Builds a report of invoice amounts for one service code picked from the `codigos` table, over a
' date range. Loading the form fills the code list and creates the temporary MySQL table
' `aux_convenios`, and closing the form drops it. Pressing Emitir empties that table and calls
' RelConvenios once or twice: once for paid or reserved invoices filtered by payment date, and
' once for open invoices filtered by due date. Each call appends one row per matching `nf` record.
' lPrint then reads the table back and shows it in a Crystal report, so the table has to exist
' before Emitir is pressed.
#Region "Imports"
Imports CrystalDecisions.Shared
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL
Imports System.Data.OleDb
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
#End Region

Friend Class frmRelConvenios
    Inherits System.Windows.Forms.Form

#Region "Declaracoes"
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    ''' <summary>
    ''' Two entity/repository pairs are kept: the obj/repositorio pair carries SELECTs read with
    ''' Consultar, and the objExec pair carries the DDL and INSERT/TRUNCATE statements sent with
    ''' Execute.
    ''' </summary>
    Dim objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

    Dim objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados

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

    Dim dtBase As Date
    Dim sCabec As String
    Dim sCabec2 As String
#End Region

#Region "Methodos"
    ''' <summary>
    ''' Both pickers start at today. The auxiliary table is created here so that the TRUNCATE and
    ''' INSERTs in cmdEmitir_Click have a table to work on.
    ''' </summary>
    Private Sub frmRelConvenios_Load(eventSender As Object, eventArgs As System.EventArgs) Handles MyBase.Load
        DTPInicial.Value = DateTime.Now
        DTPFinal.Value = DateTime.Now

        encheComboConvenios()

        sCriaTabelaAuxiliar()
    End Sub

    ''' <summary>
    ''' Dropping the table on close pairs with its creation in sCriaTabelaAuxiliar, so a later
    ''' opening of the form starts from a fresh table.
    ''' </summary>
    Private Sub frmRelConvenios_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            objExecAtualizaBancoDados.QUERY_NAME = "DROP TABLE IF EXISTS `aux_convenios`;"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelConvenios_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A CheckState of 1 means Checked. Reserve mode forces only the paid pass to run (arrecadado
    ''' on, arrecadar off) and locks both boxes until Reserve is cleared.
    ''' </summary>
    Private Sub chkReserva_CheckStateChanged(eventSender As Object, eventArgs As System.EventArgs) Handles chkReserva.CheckStateChanged
        If chkReserva.CheckState = 1 Then
            chkArrecadado.CheckState = 1
            chkArrecadado.Enabled = False
            chkArrecadar.CheckState = 0
            chkArrecadar.Enabled = False
        Else
            chkArrecadado.Enabled = True
            chkArrecadar.Enabled = True
        End If
    End Sub
    Private Sub cmdEmitir_Click(eventSender As Object, eventArgs As System.EventArgs) Handles cmdEmitir.Click
        Dim sSql As String
        Dim sPer As String = ""
        Dim sPer2 As String = ""

        Try
            ' Builds day/month/year text from UltimoDiaMes and the final date's month and year,
            ' then assigns it to a Date by implicit conversion.
            dtBase = UltimoDiaMes(Month(DTPFinal.Value), Year(DTPFinal.Value)) & "/" & Month(DTPFinal.Value) & "/" & Year(DTPFinal.Value)

            ' Empties the table so each emission starts clean. Both passes below then append to
            ' the same table, and the report shows their union.
            objExecAtualizaBancoDados.QUERY_NAME = "TRUNCATE AUX_CONVENIOS"
            repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' The CheckState values are combined with Or, so the condition is nonzero when either
            ' box is Checked. With neither box checked nothing runs and no message appears.
            If chkArrecadado.CheckState Or chkArrecadar.CheckState Then
                Dim sSqlC As String
                Dim sSqlNome As String

                ' Combo items have the form "num - descri" (see encheComboConvenios), so the first
                ' 10 characters are the code. Text from position 14 onward is the description
                ' after " - ". For example, "9030000001 - ABC" gives "9030000001" and "ABC".
                sSqlC = Mid(cmbConv.Text, 1, 10)
                sSqlNome = Mid(cmbConv.Text, 14)

                Cursor = Cursors.WaitCursor

                LigDes(False)

                ' Paid pass: payment date inside the range and a real date rather than the zero
                ' date. The status is 'R' in reserve mode and 'P' otherwise, and rows are tagged
                ' "R" or "A" accordingly.
                If chkArrecadado.CheckState Then
                    sSql = ""
                    sSql &= "   AND `nf`.`datapag` >= '" & DTPInicial.Value.ToString("yyyy-MM-dd") & "' " & vbCrLf
                    sSql &= "   AND `nf`.`datapag` <= '" & DTPFinal.Value.ToString("yyyy-MM-dd") & "' " & vbCrLf
                    sSql &= "   AND `nf`.`datapag` <> '0000-00-00' " & vbCrLf

                    If chkReserva.Checked Then
                        sSql &= "   AND `nf`.`flgst` = 'R' " & vbCrLf
                    Else
                        sSql &= "   AND `nf`.`flgst` = 'P' " & vbCrLf
                    End If

                    Call RelConvenios(sSql, sPer, 0, sSqlC, sPer2, IIf(chkReserva.Checked, "R", "A"))
                End If

                ' Open pass: due date inside the range, no payment date (zero or NULL), and status
                ' outside C, R and P. Rows are tagged "C".
                If chkArrecadar.CheckState Then
                    sSql = ""
                    sSql &= "   AND `nf`.`datavenc` >= '" & DTPInicial.Value.ToString("yyyy-MM-dd") & "' " & vbCrLf
                    sSql &= "   AND `nf`.`datavenc` <= '" & DTPFinal.Value.ToString("yyyy-MM-dd") & "' " & vbCrLf
                    sSql &= "   AND (`nf`.`datapag` = '0000-00-00' OR `nf`.`datapag` IS NULL) " & vbCrLf
                    sSql &= "   AND `nf`.`flgst` NOT IN ('C', 'R', 'P') "
                    Call RelConvenios(sSql, sPer, 2, sSqlC, sPer2, "C")
                End If

                ' The report is printed only after both passes have filled the table. LigDes and
                ' the cursor are restored after the viewer dialog closes.
                lPrint("rptRelConvenios")

                LigDes(True)

                Cursor = Cursors.Default
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEmitir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(eventSender As Object, eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Lists every code that starts with 9030 except 9030000000, sorted by num, as "num - descri".
    ''' The first item is preselected so that Mid on cmbConv.Text has something to slice.
    ''' </summary>
    Private Sub encheComboConvenios()
        Dim sSql As String
        Try
            sSql = "SELECT * FROM codigos WHERE num LIKE '9030%' AND num <> '9030000000' ORDER BY num "

            objAtualizaBancoDados.QUERY_NAME = sSql

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each dr As DataRow In dt.Rows
                    cmbConv.Items.Add(dr("Num") & " - " & dr("descri"))
                Next
            End If
            If cmbConv.Items.Count > 0 Then
                cmbConv.Text = VB6.GetItemString(cmbConv, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: encheComboConvenios", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' astrSql must start with "AND", because it is appended after the WHERE on itensserv. sTipo
    ''' becomes the `tipo` column, which separates the passes inside one table.
    ''' </summary>
    Private Sub RelConvenios(ByRef astrSql As String, ByRef astrCabec As String, ByRef aintTipo As Short, ByRef astrCodConv As String, ByRef astrCabec2 As String, ByVal sTipo As String)
        Dim sSql As String
        Dim sSqlCabec As String
        Dim sNome As String
        Dim sEndereco As String
        Dim dValor As Double
        Dim sMesAno As String
        Dim sDtPag As String
        Dim sSerieLivroConta As String
        Dim nCons_id As Integer
        Dim nUnid_id As Integer

        Try

            sSqlCabec = ""
            sSqlCabec &= " SELECT CONCAT(`nf`.`zona`, '.', `nf`.`livro`, '.', `nf`.`conta`) AS `identificacao`, " & vbCrLf
            sSqlCabec &= "        `nf`.`numnf`, " & vbCrLf
            ' anomes_fat is read as yyyymm and shown as mm/yyyy, for example 202403 becomes
            ' 03/2024, which fits the VARCHAR(7) mesano column.
            sSqlCabec &= "        DATE_FORMAT(STR_TO_DATE(`nf`.`anomes_fat`, '%Y%m'), '%m/%Y') AS `mesano`, " & vbCrLf
            ' datapag is reformatted from yyyy-mm-dd to dd/mm/yyyy. If the result is NULL, the
            ' loop substitutes 01/01/1900.
            sSqlCabec &= "        DATE_FORMAT(STR_TO_DATE(`nf`.`datapag`, '%Y-%m-%d'), '%d/%m/%Y') AS `datapag`, " & vbCrLf
            sSqlCabec &= "        `nf`.`itensserv`, " & vbCrLf
            sSqlCabec &= "        `nf`.`ta`, " & vbCrLf
            sSqlCabec &= "        `nf`.`cons_id`, " & vbCrLf
            sSqlCabec &= "        `nf`.`unid_id`, " & vbCrLf
            sSqlCabec &= "        `consum`.`nome`, " & vbCrLf
            ' The billing-unit address takes priority. The consumer's own address is used only
            ' when no unit row joins or its address is NULL.
            sSqlCabec &= "        COALESCE(`uc_faturamento`.`end`, `consum`.`end`) AS `end` " & vbCrLf
            sSqlCabec &= " FROM `nf` " & vbCrLf
            sSqlCabec &= " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
            sSqlCabec &= " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
            ' This is a substring match on the whole itensserv text, so any invoice whose item
            ' list contains the code anywhere is selected.
            sSqlCabec &= " WHERE `nf`.`itensserv` LIKE '%" & astrCodConv & "%' " & vbCrLf
            sSqlCabec &= " " & astrSql & " ;"
            objAtualizaBancoDados.QUERY_NAME = sSqlCabec
            dt = repositorioAtualizaBancoDados.Consultar2(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                ' The progress bar is set up with the row count as its maximum and then advanced
                ' by one after each insert.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "Processando Dados")
                Dim Reg As Integer = dt.Rows.Count
                For Each dr As DataRow In dt.Rows
                    ' The amount comes from BuscaVlrItem, given the row's itensserv text and the
                    ' selected code, so one invoice contributes only that code's value.
                    dValor = BuscaVlrItem(dr("itensserv"), astrCodConv)

                    sSerieLivroConta = dr("identificacao")
                    ' Missing consumer or unit ids become 0, and missing name, address or dates
                    ' get placeholder text, so every INSERT receives a value for each column.
                    nCons_id = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                    nUnid_id = IIf(IsDBNull(dr("unid_id")), 0, dr("unid_id"))
                    ' The name is cut to 50 characters to match the VARCHAR(50) column. The
                    ' address is cut to 30 characters, which is shorter than its column.
                    sNome = Strings.Left(IIf(IsDBNull(dr("nome")), "NOME INDEFINIDO", dr("nome")), 50)
                    sEndereco = Strings.Left(IIf(IsDBNull(dr("end")), "ENDERECO INDEFINIDO", dr("end")), 30)
                    sMesAno = IIf(IsDBNull(dr("mesano")), "01/1900", dr("mesano"))
                    sDtPag = IIf(IsDBNull(dr("datapag")), "01/01/1900", dr("datapag"))

                    sSql = ""
                    sSql &= " INSERT INTO `aux_convenios` " & vbCrLf
                    sSql &= " SET `tipo` = '" & sTipo & "', " & vbCrLf
                    sSql &= "     `identificacao` = '" & sSerieLivroConta & "', " & vbCrLf
                    ' Single quotes are doubled so that a name such as D'AVILA stays inside the
                    ' SQL string literal.
                    sSql &= "     `nome` = '" & sNome.Replace("'", "''") & "', " & vbCrLf
                    sSql &= "     `endereco` = '" & sEndereco.Replace("'", "''") & "', " & vbCrLf
                    ' The invariant culture always gives a dot decimal separator with no grouping,
                    ' so the amount reads as 1234.5 in the SQL literal.
                    sSql &= "     `valor` = '" & dValor.ToString(System.Globalization.CultureInfo.InvariantCulture) & "', " & vbCrLf
                    sSql &= "     `mesano` = '" & sMesAno & "', " & vbCrLf
                    sSql &= "     `datapag` = '" & sDtPag & "'; " & vbCrLf

                    objExecAtualizaBancoDados.QUERY_NAME = sSql
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "Processando Dados")

                    ' DoEvents lets the progress bar repaint during a long loop. LigDes has
                    ' already disabled the input controls, so clicks cannot start a second
                    ' emission.
                    Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            ' On error the pass stops, and rows inserted up to that point stay in the table and
            ' still reach the report.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelConvenios", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enables or disables the whole filter panel together. While Reserve is checked, the two mode
    ''' boxes remain disabled even when abModo is True, which matches chkReserva_CheckStateChanged.
    ''' </summary>
    Private Sub LigDes(ByRef abModo As Boolean)
        Try
            Label1(0).Enabled = abModo
            Label1(1).Enabled = abModo
            Label1(2).Enabled = abModo

            DTPInicial.Enabled = abModo
            DTPFinal.Enabled = abModo
            FramePeriodo.Enabled = abModo
            cmdEmitir.Enabled = abModo
            cmdFechar.Enabled = abModo
            cmbConv.Enabled = abModo
            chkReserva.Enabled = abModo
            If chkReserva.CheckState = 1 Then
                chkArrecadado.Enabled = 0
                chkArrecadar.Enabled = 0
            Else
                chkArrecadado.Enabled = abModo
                chkArrecadar.Enabled = abModo
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the "rptRelConvenios" name produces a report. Any other name just resets the cursor.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim dt As DataTable
        Dim dt1 As DataTable
        Dim dt2 As DataTable
        Dim col As DataColumn
        Dim dst As DataSet
        Dim sSql As String
        Dim Img() As Byte

        Dim objEmpresa As New ENTIDADE.entidadeEmpresa
        Dim repositorioEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa
        Dim dtEmpresa As Object

        Try
            Dim rptDoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptRelConvenios" Then
                dst = New DataSet
                sSql = ""
                sSql = "SELECT * FROM AUX_CONVENIOS "
                objAtualizaBancoDados.QUERY_NAME = sSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                dst.Tables.Add(dt)
                ' The table is renamed to REL_CONVENIOS before SetDataSource so it binds to the
                ' report's table under that name.
                dst.Tables(0).TableName = "REL_CONVENIOS"

                ' An empty table shows an information message and returns before any report object
                ' is bound.
                If dst.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rptDoc = New rptRelConvenios

                rptDoc.SetDataSource(dst)
                ' The header subreport gets its own data set of company data, named dt_Empresa.
                rptDoc.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa, "dt_Empresa"))

                rptDoc.SetParameterValue("dia_inicio", DTPInicial.Value.ToString("dd/MM/yyyy"))
                rptDoc.SetParameterValue("dia_fim", DTPFinal.Value.ToString("dd/MM/yyyy"))
                ' The convenio name parameter uses the same Mid(…, 14) slice as cmdEmitir_Click,
                ' so it shows the description part of the combo text.
                rptDoc.SetParameterValue("nome_convenio", Mid(cmbConv.Text, 14))

                frmViewRelatorios.rpt = rptDoc
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Convênios"
                ' ShowDialog blocks until the viewer closes, which is why cmdEmitir_Click
                ' re-enables the controls only afterwards.
                frmViewRelatorios.ShowDialog()

            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The table is dropped before it is created, so a leftover table from an earlier load does not
    ''' make CREATE fail.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            objExecAtualizaBancoDados.QUERY_NAME = "DROP TABLE IF EXISTS `aux_convenios`; "
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Dim sSql As String = ""
            sSql &= " CREATE TEMPORARY TABLE `aux_convenios` ("
            sSql &= " `tipo` VARCHAR(10), "
            sSql &= " `identificacao` VARCHAR(30), "
            sSql &= " `nome` VARCHAR(50), "
            sSql &= " `endereco` VARCHAR(100), "
            ' DECIMAL(20, 2) stores the invariant-culture amount text rounded to two places, for
            ' example "1234.567" is stored as 1234.57.
            sSql &= " `valor` DECIMAL(20, 2), "
            sSql &= " `mesano` VARCHAR(7), "
            ' VARCHAR(10) exactly fits the dd/mm/yyyy text produced by the SELECT or the
            ' 01/01/1900 fallback.
            sSql &= " `datapag` VARCHAR(10) "
            sSql &= " ); "

            'Cria a tabela temporária
            objExecAtualizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
