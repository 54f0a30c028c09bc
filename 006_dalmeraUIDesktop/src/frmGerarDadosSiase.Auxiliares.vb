' Helper routines for a form that exports monthly data to a semicolon-separated CSV file. They
' build the target file path from a company code, the company sigla and the chosen month. They
' also switch the form's controls on or off, read the CSV header names from a table and compute an
' average tariff for one invoice. Most routines catch errors and show a message box, while
' BuscaTarifaFatura rethrows so its caller decides.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmGerarDadosSiase
    Inherits System.Windows.Forms.Form

    Private Sub NomeArquivo()

        Try

            ' Only rebuilds the path when one is already shown, so an empty box stays empty.
            If txtArquivo.Text = "" Then
                Exit Sub
            End If

            Dim strNomeEmpresa As String = GetConfig("codigo.empresa", Nothing, Nothing, "")
            ' Inicializa o Caminho do Arquivo Excel
            dialArqOpen.DefaultExt = "CSV"
            ' Define o nome do Arquivo Excel
            Dim strMesAno As String = VB6.Format(dtpMesAno.Value, "yyyyMM")
            ' For March 2024 this gives "SIASE_" + company code + "_" + sigla + "_202403".
            istrNmArq = "SIASE_" & strNomeEmpresa & "_" & gstrEmpresa_Sigla & "_" & strMesAno

            ' Cria o Caminho Direitinho e bonitinho...!!!
            txtArquivo.Text = fbdSiase.SelectedPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt

            Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub DTPMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpMesAno.Leave

        NomeArquivo()

    End Sub

    Private Sub frmGerarDadosSiase_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            ' Esc (27) closes the form, and Enter (13) is passed to TabEnter.
            If KeyAscii = 27 Then
                Me.Close()
            ElseIf KeyAscii = 13 Then 'ENTER
                TabEnter(KeyAscii, eventArgs)
            End If

            ' The possibly changed KeyAscii is written back, and when it is 0 the keystroke is
            ' marked handled so the control never receives it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmGerarDadosSiase_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub frmGerarDadosSiase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Formatting Now as dd/MM/yyyy and converting it back with CDate drops the time part;
            ' how the text is parsed back depends on the current culture's date order.
            dtpMesAno.Value = CDate(VB6.Format(Now, "dd/MM/yyyy"))
            txtArquivo.Text = ""
            NomeArquivo()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmGerarDadosSiase_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Passing False disables the month picker and all three buttons together, and True enables
    ''' them again.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try

            dtpMesAno.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo
            cmdExporta.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Function MontaCabecalhoCSV() As String

        Try

            Dim strCabecalho As String
            Dim strSQL As String

            strCabecalho = ""
            strSQL = "SELECT * FROM `siase_campos` ORDER BY `nr_ord_campo` ASC"

            ' Uses the form-level query object and dt1, so the results replace whatever dt1 held
            ' before.
            objAtualizaBancoDados.QUERY_NAME = strSQL

            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt1.Rows.Count > 0 Then

                For Each objV1 As DataRow In dt1.Rows
                    ' Joins nm_campo values in nr_ord_campo order with ";" only between items, so
                    ' rows A, B, C give "A;B;C" and an empty table gives "".
                    strCabecalho = strCabecalho & IIf(Len(strCabecalho) > 0, ";", "") & objV1("nm_campo")
                Next

            End If

            MontaCabecalhoCSV = strCabecalho
        Catch ex As Exception
            ' After an error no value is assigned, so the function returns Nothing.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaCabecalhoCSV", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function

    Private Function EscaparSql(ByVal valor As String) As String
        ' Doubling backslashes and single quotes keeps the value inside a single-quoted MySQL
        ' string literal.
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Public Function BuscaTarifaFatura(numnf As String, mesano As String, codigo_tarifa As String) As String
        Dim lstr_valor_tarifa = "0,00"
        Dim strSQl As String
        Dim dt As DataTable

        Dim objLocalizadorGerar As dalmera.ENTIDADE.entidadeLocalizadorGeral
        objLocalizadorGerar = New dalmera.ENTIDADE.entidadeLocalizadorGeral

        Dim consLocalizadorGerar As dalmera.BLL.Repositorio.repositorioLocalizadorGeral
        consLocalizadorGerar = New dalmera.BLL.Repositorio.repositorioLocalizadorGeral

        ' mesano must be "MM/yyyy". For example, "02/2024" gives mes 2 and ano 2024, so totalDias
        ' is 29 and datafat is "2024-02-29". Any other format throws to the caller.
        Dim partes() As String = mesano.Split("/")
        Dim mes As Integer = Convert.ToInt32(partes(0))
        Dim ano As Integer = Convert.ToInt32(partes(1))


        ' Obtém o número de dias do mês informado
        Dim totalDias As Integer = DateTime.DaysInMonth(ano, mes)
        Dim datafat As String = New DateTime(ano, mes, totalDias).ToString("yyyy-MM-dd")

        Try
            strSQl = ""

            ' Weighted average of the tariff values by days in force, divided by 1000. For
            ' example, 5000 for 10 days and 6000 for 20 days give (50000+120000)/30 = 5666.67,
            ' which becomes 5.667.
            strSQl = strSQl + " SELECT (SUM(`tarifas`.`valor` * `tarifas`.`dias_periodo`) / SUM(`tarifas`.`dias_periodo`)) / 1000 AS `valortarifa` " + vbNewLine
            strSQl = strSQl + " FROM ( " + vbNewLine
            strSQl = strSQl + " 		SELECT  " + vbNewLine
            strSQl = strSQl + " 		`tarifa_inicio`.`num`,  " + vbNewLine
            strSQl = strSQl + " 		`tarifa_inicio`.`valor`,  " + vbNewLine
            strSQl = strSQl + " 		`tarifa_inicio`.`valor_base_economica`,  " + vbNewLine
            strSQl = strSQl + " 		`tarifa_inicio`.`referencia`,  " + vbNewLine
            strSQl = strSQl + " 		`nf`.`dataleit`, " + vbNewLine
            strSQl = strSQl + " 		`nf`.`dataleitant`, " + vbNewLine
            strSQl = strSQl + " 		`nf`.`numnf`, " + vbNewLine
            strSQl = strSQl + " 		`nf`.`anomes_fat`, " + vbNewLine
            strSQl = strSQl + " 		`buscavaloritem`(`nf`.`itensserv`, '030201009') AS `consumo`, " + vbNewLine
            ' A tariff period ends at the next later referencia of the same num, or one year after
            ' its start when there is none.
            strSQl = strSQl + " 		IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 1 YEAR)) AS `data_fim`, " + vbNewLine
            ' Counts the days the tariff period overlaps the reading interval from dataleitant to
            ' dataleit.
            strSQl = strSQl + " 		DATEDIFF(LEAST(IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 1 YEAR)), `nf`.`dataleit`), GREATEST(`tarifa_inicio`.`referencia`, `nf`.`dataleitant`)) AS `dias_periodo` " + vbNewLine
            strSQl = strSQl + " 		FROM `tarifa` `tarifa_inicio` " + vbNewLine
            strSQl = strSQl + " 		LEFT JOIN `tarifa` `tarifa_fim` ON `tarifa_inicio`.`num` = `tarifa_fim`.`num` AND `tarifa_inicio`.`referencia` < `tarifa_fim`.`referencia` " + vbNewLine
            ' A cancelled invoice (flgst 'C') still counts only if it was cancelled after the last
            ' day of the month.
            strSQl = strSQl + " 		LEFT JOIN `nf` ON `nf`.`mesano` = '" + EscaparSql(mesano) + "' AND `nf`.`numnf` = '" + EscaparSql(numnf) + "' AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" + datafat + "')) " + vbNewLine
            ' The code may match either num_oito or num.
            strSQl = strSQl + " 		WHERE `tarifa_inicio`.`num_oito` = '" + EscaparSql(codigo_tarifa) + "' OR `tarifa_inicio`.`num` = '" + EscaparSql(codigo_tarifa) + "' " + vbNewLine
            strSQl = strSQl + " 		GROUP BY `tarifa_inicio`.`num`, `tarifa_inicio`.`valor`, `tarifa_inicio`.`valor_base_economica`, `tarifa_inicio`.`referencia`, `NUMNF` " + vbNewLine
            ' Keeps only tariff periods that overlap the invoice's reading interval.
            strSQl = strSQl + " 		HAVING `tarifa_inicio`.`referencia` <= `nf`.`dataleit` AND IFNULL(MIN(`tarifa_fim`.`referencia`), DATE_ADD(`tarifa_inicio`.`referencia`, INTERVAL 1 YEAR)) >= `nf`.`dataleitant` " + vbNewLine
            strSQl = strSQl + " 		ORDER BY `tarifa_inicio`.`num`, `tarifa_inicio`.`referencia` " + vbNewLine
            strSQl = strSQl + " 	) AS `tarifas` " + vbNewLine
            strSQl = strSQl + " GROUP BY `numnf` " + vbNewLine

            objLocalizadorGerar.TABLE_NAME = ""
            objLocalizadorGerar.QUERY_NAME = strSQl

            dt = consLocalizadorGerar.Select_1(objLocalizadorGerar)

            ' With no rows the preset "0,00" is returned; otherwise the text of the first cell is
            ' returned.
            If dt.Rows.Count > 0 Then
                If dt.Columns.Count > 0 Then
                    lstr_valor_tarifa = IIf(IsDBNull(dt.Rows(0).ItemArray(0).ToString) = True, String.Empty, dt.Rows(0).ItemArray(0).ToString)
                End If

            End If

            BuscaTarifaFatura = lstr_valor_tarifa
        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function


End Class
