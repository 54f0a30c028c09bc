' Builds a consumption-check report for the billing month, optionally limited to one route, and
' shows it in a Crystal Reports viewer. On load, the month comes from the "mes.ano.faturamento"
' setting. The print button first passes the company header fields to sDadosEmpresa, then calls
' lPrint. lPrint queries readings joined with billing units and a settings row, copies the rows
' into a string-typed DataTable, binds it to the report with the header fields as parameters, and
' opens the viewer. Enter and Escape are handled at form level for field navigation and closing.
Imports Microsoft.VisualBasic.Compatibility

Public Class frmRelConferenciaConsumo

    Dim dt As DataTable, dt1 As DataTable, dt2 As DataTable, dt3 As DataTable, dt4 As DataTable
    ''' <summary>
    ''' objABD carries the SQL text in QUERY_NAME, and repABD.Consultar runs it and returns a
    ''' DataTable; lPrint uses this pair for the report query.
    ''' </summary>
    Dim objABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecABD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repExecABD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' The image and the company strings below are passed to sDadosEmpresa before printing, and
    ''' lPrint sends the strings to the report as parameters.
    ''' </summary>
    Private LImagem() As Byte
    Dim sNomeEmpresa As String
    Dim sEnderecoEmpresa As String
    Dim sCepEmpresa As String
    Dim sCidadeEmpresa As String
    Dim sUFempresa As String
    Dim sBairroEmpresa As String
    Dim sFoneEmpresa As String
    Dim sWebEmpresa As String
    Dim bValidacao As Boolean
    Dim sTratamentoErro(30) As String
    Dim sErroEnvio As Boolean
    Dim ifrmimpFaturas As dalmera.UI.Desktop.frmImpFaturas

    Private Sub frmEmailEnvio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Reads the setting with an empty default, then normalises it with FormataData mode 1,
            ' the same mode the Leave handler uses.
            txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            txtMesAno.Text = FormataData(txtMesAno, 1)

            txtRota.Focus()
        Catch ex As Exception
            ' In a Catch block, Err.Description holds the caught exception's message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmFaturaporEmail_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Try

            ' A blank field shows a message and takes focus back; non-blank text is reformatted
            ' and then parsed.
            If (Trim(txtMesAno.Text) <> "") Then
                txtMesAno.Text = FormataData(txtMesAno, 1)
                ' CDate throws on text that is not a date, so an invalid month ends in the Catch
                ' message. Day "01/" is prefixed so that a month/year value becomes a full date.
                Dim exp_Data As Date = CDate("01/" & txtMesAno.Text)
                ' Subtracting one OLE Automation day steps back to the last day of the previous
                ' month; for month 03 this gives the last day of 02.
                exp_Data = Date.FromOADate(exp_Data.ToOADate() - 1)
                ' Formats that result as MM/YYYY, takes its first day and steps back one more day;
                ' for month 03 the final value is the last day of 01.
                exp_Data = Date.FromOADate(CDate("01/" & VB6.Format(exp_Data, "MM/YYYY")).ToOADate() - 1)
            Else
                MessageBox.Show("Mês e Ano inválido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.txtMesAno.Focus()
                Return
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try
            ' Selecting the whole text on entry lets typing replace the month instead of appending
            ' to it.
            txtMesAno.SelectionStart = 0
            txtMesAno.SelectionLength = Len(txtMesAno.Text)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdfechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdfechar.Click
        Me.Close()

    End Sub


    Private Sub cmdImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
        Me.Cursor = Cursors.WaitCursor
        ' Loads the company header fields into the form fields that lPrint later reads, so this
        ' call must come before lPrint.
        Call sDadosEmpresa(LImagem, _
                                       sNomeEmpresa, _
                                       sEnderecoEmpresa, _
                                       sCepEmpresa, _
                                       sCidadeEmpresa, _
                                       sUFempresa, _
                                       sBairroEmpresa, _
                                       sFoneEmpresa, _
                                       sWebEmpresa, _
                                       "", _
                                       "")
        Me.Cursor = Cursors.WaitCursor
        lPrint("rptRelConferenciaConsumo")
        ' lPrint can leave early when there are no rows, so the cursor is reset here after it
        ' returns.
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim dt9 As DataTable
        Dim dt8 As DataTable
        Dim ds8 As DataSet
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim sSQL As String
        Dim sTpRel As String
        Dim strANOMES_LEIT_ORIG As String

        ' Turns the setting's MM/YYYY text into YYYYMM, for example "05/2023" becomes "202305". It
        ' reads the setting again, not txtMesAno, so edits in the field do not change the report.
        ' The value needs at least seven characters, and this line runs before the Try.
        strANOMES_LEIT_ORIG = (GetConfig("mes.ano.faturamento", Nothing, Nothing, "")).ToString.Substring(3, 4) & (GetConfig("mes.ano.faturamento", Nothing, Nothing, "")).ToString.Substring(0, 2)
        Try

            Dim Ordem As String
            rpt = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            If vNomeRPT = "rptRelConferenciaConsumo" Then


                ' Every column is String. Rows are copied by column name from the query result, so
                ' these names must match the query's aliases.
                dt8 = New DataTable
                dt8.Columns.Add("ROTA", GetType(String))
                dt8.Columns.Add("ZONA", GetType(String))
                dt8.Columns.Add("LIVRO", GetType(String))
                dt8.Columns.Add("CONTA", GetType(String))
                dt8.Columns.Add("SITUACAO", GetType(String))
                dt8.Columns.Add("SEQUENCIA", GetType(String))
                dt8.Columns.Add("LEIT_ANTERIOR", GetType(String))
                dt8.Columns.Add("LEIT_ATUAL", GetType(String))
                dt8.Columns.Add("CONSUMO", GetType(String))
                dt8.Columns.Add("MEDIA_PERCENT", GetType(String))
                dt8.Columns.Add("MEDIA", GetType(String))
                ds8 = New DataSet
                sTpRel = "Relatório de Conferencia de Consumo "
                sSQL = "SELECT "
                ' configuracoes adds its VALOR as MEDIA_PERCENT to every reading row. Because it
                ' is filtered only by NOME, more than one matching row would repeat each reading.
                sSQL = sSQL & " leitmensal.rota , leitmensal.zona, leitmensal.livro, leitmensal.conta, ucf.SITUACAO, convert(seq, CHAR ) SEQUENCIA, leit_ant LEIT_ANTERIOR, leit_atual LEIT_ATUAL, consumo , configuracoes.VALOR MEDIA_PERCENT "
                ' The YYYYMM value is concatenated without quotes, so the database function
                ' receives it as a number along with the unit and consumer ids.
                sSQL = sSQL & " , CalculaMediaConsumo( leitmensal.unid_id, leitmensal.cons_id, " & strANOMES_LEIT_ORIG & " ) MEDIA "
                sSQL = sSQL & " FROM leitmensal, configuracoes, uc_faturamento ucf "
                sSQL = sSQL & " WHERE configuracoes.NOME = 'percentual.media' "
                ' Readings and billing units are matched on the zona, livro and conta columns
                ' together.
                sSQL = sSQL & "  AND leitmensal.zona = ucf.zona "
                sSQL = sSQL & "  AND leitmensal.livro = ucf.livro "
                sSQL = sSQL & "  AND leitmensal.conta = ucf.conta"
                If txtRota.Text <> "" Then
                    ' Backslashes are doubled before quotes are doubled, so a trailing backslash
                    ' in the route cannot escape the closing quote of the literal.
                    sSQL = sSQL & " AND leitmensal.rota  = '" & txtRota.Text.Replace("\", "\\").Replace("'", "''") & "' "
                End If

                ' "Maior" sorts consumption highest first. Ordem ("+" or "-") is sent to the
                ' report as the ORDEM parameter, and rows with equal consumption follow numeric
                ' sequence order.
                If (rdbMaior.Checked) Then
                    Ordem = "+"
                    sSQL = sSQL & " ORDER BY consumo Desc, convert(seq,decimal) "
                Else
                    Ordem = "-"
                    sSQL = sSQL & " ORDER BY consumo ASC, convert(seq,decimal) "
                End If

                objABD.QUERY_NAME = sSQL
                dt9 = repABD.Consultar(objABD)
                If dt9.Rows.Count > 0 Then
                    For Each Registro9 As DataRow In dt9.Rows
                        ' Values are copied in the same order as the columns added to dt8.
                        dt8.Rows.Add(Registro9("ROTA"), _
                                     Registro9("ZONA"), _
                                     Registro9("LIVRO"), _
                                     Registro9("CONTA"), _
                                     Registro9("SITUACAO"), _
                                     Registro9("SEQUENCIA"), _
                                     Registro9("LEIT_ANTERIOR"), _
                                     Registro9("LEIT_ATUAL"), _
                                     Registro9("CONSUMO"), _
                                     Registro9("MEDIA_PERCENT"), _
                                     Registro9("MEDIA"))
                    Next
                End If
                ds8.Tables.Add(dt8)
                ' The first and only table in ds8 is renamed here before it is bound to the
                ' report.
                ds8.Tables(0).TableName = "REL_CONS_ABX_ACM_MEDIA"

                ' The empty check runs after the table is built, so an unmatched route or month
                ' shows a message instead of an empty report.
                If ds8.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Replaces the generic ReportDocument created at the start with the typed report
                ' class.
                rpt = New rptRelConferenciaConsumo
                rpt.SetDataSource(ds8.Tables(0))
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                rpt.SetParameterValue("TipoRelatorio", sTpRel)
                rpt.SetParameterValue("ORDEM", Ordem)
                ' Uses the default instance of the viewer form. Show is non-modal, so this method
                ' returns while the report stays open.
                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório"
                frmViewRelatorios.Show()
                frmViewRelatorios.WindowState = FormWindowState.Maximized
                Me.Cursor = Cursors.Default
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmEmailEnvio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The typed character is converted to its code so that it can be compared with key values;
        ' Return is 13 and Escape is 27.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            Select Case KeyAscii
                Case System.Windows.Forms.Keys.Return
                    TabEnter(KeyAscii, eventArgs)
                Case System.Windows.Forms.Keys.Escape
                    Me.Close()
            End Select
            ' Writes the possibly changed code back. A code of zero marks the key as handled, so
            ' it is not passed on to the control.
            eventArgs.KeyChar = Chr(KeyAscii)
            If (KeyAscii = 0) Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Click(sender As Object, e As EventArgs) Handles txtRota.Click
        Try
            ' Clicking selects the whole route so that a new value overwrites it.
            txtRota.SelectionStart = 0
            txtRota.SelectionLength = Len(txtRota.Text)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Enter(sender As Object, e As EventArgs) Handles txtRota.Enter
        Try
            ' Entering by keyboard selects the whole route, the same as clicking.
            With Me.txtRota
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
