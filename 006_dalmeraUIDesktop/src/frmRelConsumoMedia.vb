' Builds and shows a report that lists, for the current billing month, each reading's consumption
' next to a twelve-month average and recent consumption history, optionally limited to one route.
' Loading the form fills the month/year box from the "mes.ano.faturamento" setting. The print
' button first loads the company header data, then lPrint runs one SQL query through the
' repository, binds the result to a Crystal Reports document and opens it in frmViewRelatorios.
' The "Injetado" checkbox switches the query to the reverse-reading columns and changes the code
' passed to the averaging functions.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.ComponentModel
Imports dalmera.BLL
Imports DalmeRa
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic.Compatibility

Public Class frmRelConsumoMedia
    ''' <summary>
    ''' lPrint declares its own local dt, which shadows this field inside that method.
    ''' </summary>
    Dim dt As DataTable
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    ''' <summary>
    ''' objABD carries the SQL text in QUERY_NAME and repABD.Consultar runs it and returns the
    ''' DataTable.
    ''' </summary>
    Private objABD As New entidadeAtualizaBancoDados
    Private repABD As New repositorioAtualizaBancoDados

    Private objExecABD As New entidadeAtualizaBancoDados
    Private repExecABD As New repositorioAtualizaBancoDados
    
    Dim LImagem() As Byte
    ''' <summary>
    ''' Filled through sDadosEmpresa on every print click, then passed one by one as report
    ''' parameters in lPrint, so they must be loaded before lPrint runs.
    ''' </summary>
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String

    Dim bValidacao As Boolean
    Dim sTratamentoErro(30) As String
    Dim sErroEnvio As Boolean

    Private ifrmimpFaturas As frmImpFaturas

    Private Sub frmEmailEnvio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The box starts from the stored billing month and is then normalised by FormataData
            ' with mode 1, the same call used when the box loses focus.
            txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            txtMesAno.Text = FormataData(txtMesAno, 1)
            txtRota.Focus()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmFaturaporEmail_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reformats the month/year on leaving the box; an empty box shows a message and takes focus
    ''' back, and a value CDate cannot parse lands in the generic error message.
    ''' </summary>
    Private Sub txtMesAno_Leave(sender As Object, e As EventArgs) Handles txtMesAno.Leave
        Try
            Dim sAnomes As Date

            If Trim(txtMesAno.Text) <> "" Then
                txtMesAno.Text = FormataData(txtMesAno, 1)
                ' Day 1 of the typed month minus one day gives the last day of the previous month;
                ' the next line repeats this on that month, so "05/2024" yields 31/03/2024.
                sAnomes = System.DateTime.FromOADate(CDate("01/" & txtMesAno.Text).ToOADate - 1)
                sAnomes = System.DateTime.FromOADate(CDate("01/" & VB6.Format(sAnomes, "MM/YYYY")).ToOADate - 1)
            Else
                MessageBox.Show("Mês e Ano inválido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMesAno.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole text on entry so typing replaces the old month/year.
    ''' </summary>
    Private Sub txtMesAno_Enter(sender As Object, e As EventArgs) Handles txtMesAno.Enter
        Try
            txtMesAno.SelectionStart = 0
            txtMesAno.SelectionLength = Len(txtMesAno.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdfechar_Click(sender As Object, e As EventArgs) Handles cmdfechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Company data must be loaded before lPrint, because lPrint copies those fields into report
    ''' parameters; lPrint leaves the default cursor in place, and this handler resets it again.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        Cursor = Cursors.WaitCursor
        sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
        Cursor = Cursors.WaitCursor
        lPrint("rptRelConsumoAbxAcmMedia")
        Cursor = Cursors.Default
    End Sub

    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim AnoMes As String
        Dim Injetado As String

        ' Turns the stored "MM/YYYY" setting into "YYYYMM" by taking the year from position 3 and
        ' the month from position 0, e.g. "05/2024" becomes "202405"; it reads the setting, not
        ' the text box, and sits outside the Try, so a value under seven characters raises out of
        ' this method.
        AnoMes = GetConfig("mes.ano.faturamento", Nothing, Nothing, "").ToString.Substring(3, 4) + GetConfig("mes.ano.faturamento", Nothing, Nothing, "").ToString.Substring(0, 2)
        ' This code goes as the last argument of both database functions in the query and changes
        ' with the checkbox.
        Injetado = If(chkInjetado.Checked, "0302020996", "030201008")

        Try
            Dim sSQL, nomeRel, tp_fatura As String
            Dim rpt As ReportDocument
            Dim dt As DataTable
            Dim ds As DataSet

            'Relatório - Relatório de Consumo Abaixo/Acima da Média
            If vNomeRPT = "rptRelConsumoAbxAcmMedia" Then
                ds = New DataSet

                ' The title gets the "(Injetado)" suffix only when the checkbox is ticked and is
                ' passed to the report as TipoRelatorio.
                tp_fatura = "Relatório de Consumo Abaixo/Acima da Média " & If(chkInjetado.Checked, "(Injetado)", "")

                sSQL = ""
                sSQL += " SELECT `uc`.`nome`, " & vbNewLine
                sSQL += "        `uc`.`end`, " & vbNewLine
                sSQL += "        `leitmensal`.`rota`, " & vbNewLine
                sSQL += "	      `leitmensal`.`zona`,	 " & vbNewLine
                sSQL += "        `leitmensal`.`livro`,  " & vbNewLine
                sSQL += "        `leitmensal`.`conta`, " & vbNewLine
                sSQL += "        `uc`.`situacao`,  " & vbNewLine
                sSQL += "        CONVERT(`seq`, CHAR) AS `sequencia`,  " & vbNewLine
                ' With the checkbox ticked the reverse columns are read under the same aliases, so
                ' the report layout stays the same in both modes.
                sSQL += String.Format("        {0} AS `leit_anterior`,  ", If(chkInjetado.Checked, "`leit_reverso_ant`", "`leit_ant`")) & vbNewLine
                sSQL += String.Format("        {0} AS `leit_atual`,  ", If(chkInjetado.Checked, "`leit_reverso_atual`", "`leit_atual`")) & vbNewLine
                sSQL += String.Format("        {0} AS `consumo`,  ", If(chkInjetado.Checked, "`kwh_reverso`", "`consumo`")) & vbNewLine
                sSQL += "        `configuracoes`.`valor` AS `media_percent`, " & vbNewLine
                ' Average over 12 periods ending at AnoMes for this unit and consumer; a NULL
                ' result becomes 0, and the history on the next line becomes an empty string.
                sSQL += String.Format("        COALESCE(`getMediaConsumo`(`leitmensal`.`unid_id`, `leitmensal`.`cons_id`, '{0}', 12, '{1}'), 0) AS `media`, ", AnoMes, Injetado) & vbNewLine
                sSQL += String.Format("        COALESCE(`getUltimosConsumosItem`('{0}', 12, `leitmensal`.`cons_id`, `leitmensal`.`unid_id`, '{1}'), '') AS `UltimosConsumos` ", AnoMes, Injetado) & vbNewLine
                sSQL += " FROM `leitmensal` " & vbNewLine
                ' The join matches on the setting name only, so every row gets the same
                ' "percentual.media" value, or NULL if that setting is missing.
                sSQL += " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'percentual.media'   " & vbNewLine
                ' LEFT JOIN keeps readings with no matching zona/livro/conta in uc_faturamento,
                ' leaving nome, end and situacao NULL for them.
                sSQL += " LEFT JOIN `uc_faturamento` `uc` ON `leitmensal`.`zona` = `uc`.`zona` AND `leitmensal`.`livro` = `uc`.`livro` AND `leitmensal`.`conta` = `uc`.`conta` " & vbNewLine

                ' A blank route adds no WHERE clause, so all routes are listed.
                If txtRota.Text <> "" Then
                    ' Backslashes and single quotes are doubled so the typed route stays inside
                    ' one quoted string literal.
                    sSQL += " WHERE leitmensal.rota = '" & txtRota.Text.Replace("\", "\\").Replace("'", "''") & "' "
                End If

                ' seq is shown as text but sorted as a number, so "10" comes after "9" rather than
                ' after "1".
                sSQL += " ORDER BY CONVERT(`seq`, DECIMAL); " & vbNewLine

                objABD.QUERY_NAME = sSQL
                dt = repABD.Consultar(objABD)

                ds.Tables.Add(dt)
                ' The table is renamed before binding so the report finds its data under
                ' REL_CONS_ABX_ACM_MEDIA.
                ds.Tables(0).TableName = "REL_CONS_ABX_ACM_MEDIA"

                ' With no rows the method leaves early, before any report is built.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    rpt = New rptRelConsumoAbxAcmMedia
                    rpt.SetDataSource(ds)

                    rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rpt.SetParameterValue("cepempresa", sCepEmpresa)
                    rpt.SetParameterValue("ufempresa", sUFempresa)
                    rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                    rpt.SetParameterValue("websiteempresa", sWebEmpresa)
                    rpt.SetParameterValue("TipoRelatorio", tp_fatura)

                    ' The document is assigned to the viewer's default instance before Show, so
                    ' the viewer opens with it already loaded.
                    frmViewRelatorios.rpt = rpt
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório"
                    frmViewRelatorios.Show()
                    frmViewRelatorios.WindowState = FormWindowState.Maximized
                    Cursor = Cursors.Default
                End If
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter goes to TabEnter with KeyAscii and Escape closes the form; the key code is written
    ''' back afterwards, and a code left at 0 marks the key as handled.
    ''' </summary>
    Private Sub frmEmailEnvio_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case System.Windows.Forms.Keys.Enter
                    TabEnter(KeyAscii, eventArgs)
                Case System.Windows.Forms.Keys.Escape
                    Me.Close()
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the route box selects all its text, the same as entering it.
    ''' </summary>
    Private Sub txtRota_Click(sender As Object, e As EventArgs) Handles txtRota.Click
        Try
            txtRota.SelectionStart = 0
            txtRota.SelectionLength = Len(txtRota.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Enter(sender As Object, e As EventArgs) Handles txtRota.Enter
        Try
            With txtRota
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
