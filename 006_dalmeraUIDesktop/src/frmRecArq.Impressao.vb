' Fills the automatic receipt reports and checks imported accounts against the billing table for
' the frmRecArq form. sCriaTabelasAuxiliares drops and recreates one of two auxiliary tables,
' chosen by strTipoServ. lPrint then reads the matching table and copies each row into a DataTable
' shaped for the Crystal report, adding the form's image, file name, file date and bank name, and
' shows the report modally in frmViewRelatorios. Column names must agree across the CREATE TABLE
' text, the row copying in lPrint and the report itself. sVerificaContasNaBase walks the grid
' mfgDados, looks up each row's zona, livro and conta in uc_faturamento, and reports how many were
' found.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio


Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    '*** Objetos e repositórios ***'

    Private Sub lPrint(ByVal vNomeRPT As String)

        ' Any exception inside is caught below and reported in a message box, so a failing query
        ' or report load ends the routine without reaching the viewer.
        Try

            ' Starts as an empty ReportDocument; if vNomeRPT matches neither report name, both
            ' branches are skipped and this blank document is what the viewer receives.
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim Conn As String
            Dim dtDados As DataTable
            Dim dtSaida As DataTable
            Dim dsDados As DataSet

            ' The two branches mirror each other; only the column set, the source table and the
            ' report class differ.
            If vNomeRPT = "rptRecebimentoAutomatico" Then
                ' Column order matters: the Rows.Add call below fills columns by position, so
                ' adding, removing or moving a column here needs the same change in that argument
                ' list.
                dtSaida = New DataTable
                dtSaida.Columns.Add("ZLC", GetType(String))
                dtSaida.Columns.Add("FATURA", GetType(String))
                dtSaida.Columns.Add("MESANO", GetType(String))
                dtSaida.Columns.Add("DATA_PAGTO", GetType(String))
                dtSaida.Columns.Add("VALOR", GetType(Double))
                dtSaida.Columns.Add("TARIFA", GetType(Double))
                dtSaida.Columns.Add("BCO", GetType(String))
                dtSaida.Columns.Add("AGENCIA", GetType(String))
                dtSaida.Columns.Add("FORMA_ARRECADACAO", GetType(String))
                dtSaida.Columns.Add("DATA_VENCTO", GetType(String))
                dtSaida.Columns.Add("DATA_CRED", GetType(String))
                dtSaida.Columns.Add("AVISO", GetType(String))
                dtSaida.Columns.Add("PREVISTO_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("PREVISTO_TOTAL", GetType(Double))
                dtSaida.Columns.Add("PREVISTO_TAXA", GetType(Double))
                dtSaida.Columns.Add("RECEBIMENTO_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("RECEBIMENTO_TOTAL", GetType(Double))
                dtSaida.Columns.Add("RECEBIMENTO_TAXA", GetType(Double))
                dtSaida.Columns.Add("EMRESERVAJUDICE_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("EMRESERVAJUDICE_TOTAL", GetType(Double))
                dtSaida.Columns.Add("EMRESERVAJUDICE_TAXA", GetType(Double))
                dtSaida.Columns.Add("DUPLICIDADE_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("DUPLICIDADE_TOTAL", GetType(Double))
                dtSaida.Columns.Add("DUPLICIDADE_TAXA", GetType(Double))
                dtSaida.Columns.Add("EFETIVO_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("EFETIVO_TOTAL", GetType(Double))
                dtSaida.Columns.Add("EFETIVO_TAXA", GetType(Double))
                ' The last four columns are not read from the database; every copied row receives
                ' the same form-level values for them.
                dtSaida.Columns.Add("IMAGEM", GetType(Byte()))
                dtSaida.Columns.Add("NOMEARQUIVO", GetType(String))
                dtSaida.Columns.Add("DATAARQUIVO", GetType(String))
                dtSaida.Columns.Add("NOMEBANCO", GetType(String))

                dsDados = New DataSet
                Conn = ""
                ' Conn holds SQL text here, not a connection string; it reads the table that
                ' sCriaTabelasAuxiliares builds when strTipoServ is "Guiche".
                Conn = "SELECT * FROM AUX_REL_RECEBIMENTO_AUTOMATICO"

                ' The shared query object carries the SQL to the repository, and Consultar returns
                ' the result as a DataTable.
                objAtualizaBancoDados.QUERY_NAME = Conn
                dtDados = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' Each source row is copied field by field; the DataTable converts the stored
                ' decimal values to its Double columns, and a null field stays DBNull.
                If dtDados.Rows.Count > 0 Then
                    For Each linha As DataRow In dtDados.Rows
                        dtSaida.Rows.Add(linha("ZLC"), linha("FATURA"), linha("MESANO"), linha("DATA_PAGTO"),
                                         linha("VALOR"), linha("TARIFA"), linha("BCO"), linha("AGENCIA"),
                                         linha("FORMA_ARRECADACAO"), linha("DATA_VENCTO"), linha("DATA_CRED"), linha("AVISO"),
                                         linha("PREVISTO_REGISTROS"), linha("PREVISTO_TOTAL"), linha("PREVISTO_TAXA"),
                                         linha("RECEBIMENTO_REGISTROS"), linha("RECEBIMENTO_TOTAL"), linha("RECEBIMENTO_TAXA"),
                                         linha("EMRESERVAJUDICE_REGISTROS"), linha("EMRESERVAJUDICE_TOTAL"), linha("EMRESERVAJUDICE_TAXA"),
                                         linha("DUPLICIDADE_REGISTROS"), linha("DUPLICIDADE_TOTAL"), linha("DUPLICIDADE_TAXA"),
                                         linha("EFETIVO_REGISTROS"), linha("EFETIVO_TOTAL"), linha("EFETIVO_TAXA"),
                                         Limagem, sNomeArquivo, sDataArquivo, sNomeBanco)

                    Next
                End If

                ' Crystal Reports binds dataset tables to report tables by name, so this table
                ' name and its columns must match what the report was designed against.
                dsDados.Tables.Add(dtSaida)
                dsDados.Tables(0).TableName = "REL_RECEBIMENTO_AUTOMATICO"

                ' The copy holds exactly one row per source row, so this means the auxiliary table
                ' was empty; the user is told and the viewer is not opened.
                If dsDados.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Replaces the blank document created above with the typed report and hands it the
                ' dataset.
                rpt = New rptRecebimentoAutomatico
                rpt.SetDataSource(dsDados)

            ElseIf vNomeRPT = "rptRecebimentoAutomaticoDeb" Then

                ' Same positional rule as the other branch; this layout adds DEBITO, RESULTADO,
                ' MOVIMENTO, the DEBITADOS and N_DEBITADOS groups and four ESTADO_ columns.
                dtSaida = New DataTable
                dtSaida.Columns.Add("ZLC", GetType(String))
                dtSaida.Columns.Add("FATURA", GetType(String))
                dtSaida.Columns.Add("MESANO", GetType(String))
                dtSaida.Columns.Add("DEBITO", GetType(String))
                dtSaida.Columns.Add("VALOR", GetType(Double))
                dtSaida.Columns.Add("TARIFA", GetType(Double))
                dtSaida.Columns.Add("BCO", GetType(String))
                dtSaida.Columns.Add("AGENCIA", GetType(String))
                dtSaida.Columns.Add("RESULTADO", GetType(String))
                dtSaida.Columns.Add("MOVIMENTO", GetType(String))
                dtSaida.Columns.Add("AVISO", GetType(String))
                dtSaida.Columns.Add("PREVISTO_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("PREVISTO_TOTAL", GetType(Double))
                dtSaida.Columns.Add("PREVISTO_TAXA", GetType(Double))
                dtSaida.Columns.Add("DEBITADOS_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("DEBITADOS_TOTAL", GetType(Double))
                dtSaida.Columns.Add("DEBITADOS_TAXA", GetType(Double))
                dtSaida.Columns.Add("N_DEBITADOS_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("N_DEBITADOS_TOTAL", GetType(Double))
                dtSaida.Columns.Add("N_DEBITADOS_TAXA", GetType(Double))
                dtSaida.Columns.Add("DUPLICIDADE_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("DUPLICIDADE_TOTAL", GetType(Double))
                dtSaida.Columns.Add("DUPLICIDADE_TAXA", GetType(Double))
                dtSaida.Columns.Add("EFETIVO_REGISTROS", GetType(Double))
                dtSaida.Columns.Add("EFETIVO_TOTAL", GetType(Double))
                dtSaida.Columns.Add("EFETIVO_TAXA", GetType(Double))
                ' Unlike the other report, the ESTADO_ values are copied from the source table, so
                ' the _DEB table must hold them.
                dtSaida.Columns.Add("ESTADO_NENCONTRADO", GetType(Double))
                dtSaida.Columns.Add("ESTADO_RECEBIDO", GetType(Double))
                dtSaida.Columns.Add("ESTADO_DEVOLUCAO", GetType(Double))
                dtSaida.Columns.Add("ESTADO_DIFERENCA", GetType(Double))
                dtSaida.Columns.Add("IMAGEM", GetType(Byte()))
                dtSaida.Columns.Add("NOMEARQUIVO", GetType(String))
                dtSaida.Columns.Add("DATAARQUIVO", GetType(String))
                dtSaida.Columns.Add("NOMEBANCO", GetType(String))

                dsDados = New DataSet
                Conn = ""
                ' Reads the table built by the non-Guiche branch of sCriaTabelasAuxiliares.
                Conn = "SELECT * FROM AUX_REL_RECEBIMENTO_AUTOMATICO_DEB"

                objAtualizaBancoDados.QUERY_NAME = Conn
                dtDados = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dtDados.Rows.Count > 0 Then
                    For Each linha As DataRow In dtDados.Rows
                        dtSaida.Rows.Add(linha("ZLC"), linha("FATURA"), linha("MESANO"), linha("DEBITO"),
                                         linha("VALOR"), linha("TARIFA"), linha("BCO"), linha("AGENCIA"),
                                         linha("RESULTADO"), linha("MOVIMENTO"), linha("AVISO"),
                                         linha("PREVISTO_REGISTROS"), linha("PREVISTO_TOTAL"), linha("PREVISTO_TAXA"),
                                         linha("DEBITADOS_REGISTROS"), linha("DEBITADOS_TOTAL"), linha("DEBITADOS_TAXA"),
                                         linha("N_DEBITADOS_REGISTROS"), linha("N_DEBITADOS_TOTAL"), linha("N_DEBITADOS_TAXA"),
                                         linha("DUPLICIDADE_REGISTROS"), linha("DUPLICIDADE_TOTAL"), linha("DUPLICIDADE_TAXA"),
                                         linha("EFETIVO_REGISTROS"), linha("EFETIVO_TOTAL"), linha("EFETIVO_TAXA"),
                                         linha("ESTADO_NENCONTRADO"), linha("ESTADO_RECEBIDO"), linha("ESTADO_DEVOLUCAO"), linha("ESTADO_DIFERENCA"),
                                         Limagem, sNomeArquivo, sDataArquivo, sNomeBanco)
                    Next
                End If

                dsDados.Tables.Add(dtSaida)
                dsDados.Tables(0).TableName = "REL_RECEBIMENTO_AUTOMATICO_DEB"

                ' An empty _DEB table ends the routine here, the same way as in the other branch.
                If dsDados.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rpt = New rptRecebimentoAutomaticoDeb
                rpt.SetDataSource(dsDados)

            End If

            ' The report goes to the viewer form's default instance, which is zoomed to 100
            ' percent, titled by report name and shown modally, so lPrint returns only after the
            ' viewer is closed.
            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = If(vNomeRPT = "rptRecebimentoAutomaticoDeb", "Relatório Recebimento Automático DEB", "Relatório Recebimento Automático")
            frmViewRelatorios.ShowDialog()


        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught, so ex and Err
            ' describe the same failure.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds an empty auxiliary table for the current service type, ready to be filled and then
    ''' read by lPrint: "Guiche" gets AUX_REL_RECEBIMENTO_AUTOMATICO, and every other value gets the
    ''' _DEB table.
    ''' </summary>
    Private Sub sCriaTabelasAuxiliares()

        ' Errors are reported but not rethrown, so a caller carries on even when the table was not
        ' rebuilt.
        Try

            Dim Conn As String

            If strTipoServ = "Guiche" Then

                Conn = ""
                ' Dropping first removes rows left by an earlier run and any older column layout,
                ' so the CREATE that follows always builds the table fresh.
                Conn = "DROP TABLE IF EXISTS `AUX_REL_RECEBIMENTO_AUTOMATICO`"
                objExecAtualizaBancoDados.QUERY_NAME = Conn
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                Conn = ""
                ' Every column allows NULL. Counts, totals and rates are decimal(14,2), which
                ' holds values up to 999999999999.99, and they reach lPrint as Double after
                ' conversion.
                Conn += "CREATE TABLE IF NOT EXISTS `AUX_REL_RECEBIMENTO_AUTOMATICO` (" & vbCrLf
                Conn += "  `ZLC`      varchar(20) DEFAULT NULL, " & vbCrLf
                Conn += "  `FATURA`   varchar(20) DEFAULT NULL, " & vbCrLf
                Conn += "  `MESANO`   varchar(10) DEFAULT NULL,  " & vbCrLf
                Conn += "  `DATA_PAGTO`     varchar(10) DEFAULT NULL,  " & vbCrLf
                Conn += "  `VALOR`         decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `TARIFA`         decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `BCO`            varchar(10) DEFAULT NULL, " & vbCrLf
                Conn += "  `AGENCIA`        varchar(10) DEFAULT NULL,  " & vbCrLf
                Conn += "  `FORMA_ARRECADACAO`     varchar(100) DEFAULT NULL,  " & vbCrLf
                Conn += "  `DATA_VENCTO`           varchar(10) DEFAULT NULL,  " & vbCrLf
                Conn += "  `DATA_CRED`             varchar(10) DEFAULT NULL, " & vbCrLf
                Conn += "  `AVISO`                 varchar(100) DEFAULT NULL,  " & vbCrLf
                Conn += "  `PREVISTO_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `PREVISTO_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `PREVISTO_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `RECEBIMENTO_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `RECEBIMENTO_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `RECEBIMENTO_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EMRESERVAJUDICE_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EMRESERVAJUDICE_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EMRESERVAJUDICE_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DUPLICIDADE_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DUPLICIDADE_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DUPLICIDADE_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EFETIVO_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EFETIVO_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EFETIVO_TAXA`   decimal(14,2) DEFAULT NULL, "
                ' The ESTADO_ columns exist in this table too, although the matching branch of
                ' lPrint does not copy them.
                Conn += "  `ESTADO_NENCONTRADO`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `ESTADO_RECEBIDO`   decimal(14,2) DEFAULT NULL, "
                Conn += "  `ESTADO_DEVOLUCAO`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `ESTADO_DIFERENCA`   decimal(14,2) DEFAULT NULL) " & vbCrLf


                objExecAtualizaBancoDados.QUERY_NAME = Conn
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Else

                ' Any strTipoServ value other than exactly "Guiche" lands here.
                Conn = ""
                Conn = "DROP TABLE IF EXISTS `AUX_REL_RECEBIMENTO_AUTOMATICO_DEB`"
                objExecAtualizaBancoDados.QUERY_NAME = Conn
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                Conn = ""
                Conn += "CREATE TABLE IF NOT EXISTS `AUX_REL_RECEBIMENTO_AUTOMATICO_DEB` (" & vbCrLf
                Conn += "  `ZLC`      varchar(20) DEFAULT NULL, " & vbCrLf
                Conn += "  `FATURA`   varchar(20) DEFAULT NULL, " & vbCrLf
                Conn += "  `MESANO`   varchar(10) DEFAULT NULL,  " & vbCrLf
                ' DEBITO is text of up to 10 characters, matching the String column that lPrint
                ' gives it.
                Conn += "  `DEBITO`     varchar(10) DEFAULT NULL,  " & vbCrLf
                Conn += "  `VALOR`         decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `TARIFA`         decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `BCO`            varchar(10) DEFAULT NULL, " & vbCrLf
                Conn += "  `AGENCIA`        varchar(10) DEFAULT NULL,  " & vbCrLf
                Conn += "  `RESULTADO`     varchar(100) DEFAULT NULL,  " & vbCrLf
                Conn += "  `MOVIMENTO`           varchar(50) DEFAULT NULL,  " & vbCrLf
                Conn += "  `AVISO`                 varchar(100) DEFAULT NULL,  " & vbCrLf
                Conn += "  `PREVISTO_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `PREVISTO_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `PREVISTO_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DEBITADOS_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DEBITADOS_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DEBITADOS_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `N_DEBITADOS_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `N_DEBITADOS_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `N_DEBITADOS_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DUPLICIDADE_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DUPLICIDADE_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `DUPLICIDADE_TAXA`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EFETIVO_REGISTROS`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EFETIVO_TOTAL`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `EFETIVO_TAXA`   decimal(14,2) DEFAULT NULL, "
                Conn += "  `ESTADO_NENCONTRADO`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `ESTADO_RECEBIDO`   decimal(14,2) DEFAULT NULL, "
                Conn += "  `ESTADO_DEVOLUCAO`   decimal(14,2) DEFAULT NULL, " & vbCrLf
                Conn += "  `ESTADO_DIFERENCA`   decimal(14,2) DEFAULT NULL) " & vbCrLf

                objExecAtualizaBancoDados.QUERY_NAME = Conn
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            End If

        Catch ex As Exception

            ' The failure is only shown to the user; the caller is not told whether the table
            ' exists.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelasAuxiliares", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Toggling the box runs no code; the Try block is empty, so its Catch is never reached.
    ''' </summary>
    Private Sub chkRemessaAntiga_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemessaAntiga.CheckedChanged
        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelasAuxiliares", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Counts how many data rows of mfgDados have a zona, livro and conta matching at least one row
    ''' of uc_faturamento, then reports all, some or none in a message box. It only counts and
    ''' reports; no grid row or table row is changed.
    ''' </summary>
    Private Sub sVerificaContasNaBase()

        Dim vTotalITem As Long
        Dim marcado As Boolean
        Dim vZona As Object
        Dim vLivro As Object
        Dim vConta As Object
        Dim vGrupo As Object
        Dim vAno As Object
        Dim vMes As Object
        Dim vMesAno As Object
        Dim sSql As String
        ' Number of grid rows with at least one match; this drives all three messages at the end.
        Dim objTotalJaExistente As Integer = 0
        Dim Existe As Boolean
        Dim TodosExistem As Boolean

        Dim zlcAnalise As Boolean


        With mfgDados

            ' The progress bar is called with 0 and the data-row count here, then with 1 and 0 on
            ' each pass of the loop below.
            Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, (.Rows - 1), " (Análise do Arquivo)")

            ' Starts at 1, so row 0 of the grid is never analysed.
            For vTotalITem = 1 To .Rows - 1

                marcado = False
                Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Análise do Arquivo)")

                ' Column 0 is cut at fixed positions, 1-3, 5-6 and 8-13, skipping positions 4 and
                ' 7. For example, "123.45.678901" gives zona "123", livro "45" and conta "678901".
                ' A shorter text gives shorter or empty parts.
                vZona = Mid(.TextMatrix(vTotalITem, 0), 1, 3)
                vLivro = Mid(.TextMatrix(vTotalITem, 0), 5, 2)
                vConta = Mid(.TextMatrix(vTotalITem, 0), 8, 6)
                vGrupo = Strings.Left(.TextMatrix(vTotalITem, 8), 2)

                ' Column 1 is split at its first hyphen and both sides are trimmed, so "2 - 7"
                ' gives vAno "2" and vMesAno "7". Without a hyphen, the month/year comes from
                ' txtMesAno and vAno is 0. The query below filters only on zona, livro and conta.
                If InStr(1, .TextMatrix(vTotalITem, 1), "-") > 0 Then
                    vAno = Trim(Strings.Left(.TextMatrix(vTotalITem, 1), InStr(1, .TextMatrix(vTotalITem, 1), "-") - 1))
                    vMesAno = Trim(Mid(.TextMatrix(vTotalITem, 1), InStr(1, .TextMatrix(vTotalITem, 1), "-") + 1))
                Else
                    vMesAno = Me.txtMesAno.Text
                    vAno = 0
                End If


                sSql = ""
                sSql += "select * from uc_faturamento "
                ' Backslashes and single quotes in each value are doubled before it is placed
                ' between quotes, so a quote in the grid text stays part of the literal under
                ' MySQL-style quoting.
                sSql = sSql & " WHERE `zona`  ='" & Replace(Replace(CStr(vZona), "\", "\\"), "'", "''") & "'"
                sSql = sSql & "   AND `livro` ='" & Replace(Replace(CStr(vLivro), "\", "\\"), "'", "''") & "'"
                sSql = sSql & "   AND `conta` ='" & Replace(Replace(CStr(vConta), "\", "\\"), "'", "''") & "'"

                objAtualizaBancoDados.QUERY_NAME = sSql
                ' dt is a form-level table shared with other code of the form, and it is
                ' overwritten on every pass.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' A grid row counts once however many billing rows match it, but two grid rows
                ' holding the same account each count.
                If dt.Rows.Count > 0 Then
                    objTotalJaExistente = objTotalJaExistente + 1
                End If

            Next


            If objTotalJaExistente > 0 Then
                Existe = True
            End If

            ' When a For loop ends, its counter is one past the upper bound, so vTotalITem - 1 is
            ' the number of data rows. With .Rows = 6, the loop runs 1 to 5 and ends at 6, and all
            ' 5 rows must be found. An empty grid (.Rows = 1) gives 0 = 0, but Existe stays False,
            ' so the none-found message appears.
            If objTotalJaExistente = vTotalITem - 1 Then
                TodosExistem = True
            End If

            ' Each case is covered: all found, some found with the count shown, or none found.
            If Existe = True And TodosExistem = True Then
                MsgBox("Todos os registros de identificação ZLC foram encontrados na tabela uc_faturamento")
            ElseIf Existe = True Then
                MsgBox("Total de registros de identificação ZLC encontrados :" & objTotalJaExistente)
            ElseIf Existe = False Then
                MsgBox("Nenhum registros de identificação ZLC foi encontrados")
            End If

        End With 'mfgDados

    End Sub

End Class
