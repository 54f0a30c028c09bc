' Prints a monthly reading report from one of the database tables whose names begin with
' leitmensalbkp. On load, the combo box is filled with those tables, newest month first. The user
' can narrow the report by route, or by zone, book and account; these boxes accept only digits and
' some pad themselves with zeros on leaving. Printing passes the company fields to sDadosEmpresa
' and then calls lPrint. lPrint builds the SQL from the chosen table and filters, binds the rows
' to a Crystal Reports document, picks the analytic or summary layout and shows it in
' frmViewRelatorios.
Imports Microsoft.VisualBasic.Compatibility

Public Class frmRelLeituraMensal

    Dim dt, dt1, dt2, dt3, dt4 As DataTable
    ''' <summary>
    ''' objABD and repABD are shared by the load handler and lPrint: QUERY_NAME is set to the SQL
    ''' text, and Consultar returns the resulting DataTable.
    ''' </summary>
    Dim objABD As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados
    Dim repABD As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecABD As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados
    Dim repExecABD As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados

    Dim LImagem As Byte()
    ''' <summary>
    ''' Company data passed to sDadosEmpresa before each print; lPrint sends these values to the
    ''' report as its company parameters.
    ''' </summary>
    Dim sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa As String

    Dim bValidacao As Boolean
    Dim sTratamentoErro(30) As String
    Dim sErroEnvio As Boolean

    Private Sub frmEmailEnvio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim ds As DataTable
        Dim sSql As String

        ' Each backup table name carries month and year at characters 14–17, so a table named
        ' leitmensalbkp0324 shows as 03/2024. The sort key is '/20' plus year plus month
        ' ('/202403'), so DESC orders by year, then month, newest first.
        sSql = "SELECT CONCAT(substr( TABLE_NAME,14,2), '/20',substr( TABLE_NAME,16,2) ) as MES_ANO , TABLE_NAME FROM information_schema.`TABLES` where TABLE_NAME like 'leitmensalbkp%'  ORDER BY CONCAT('/20',substr( TABLE_NAME,16,2) , substr( TABLE_NAME,14,2) ) DESC"

        objABD.QUERY_NAME = sSql
        ds = repABD.Consultar(objABD)

        ' The display shows the MES_ANO text, while SelectedValue gives the table name that lPrint
        ' puts in its FROM clause.
        With cboMesAno
            .DataSource = ds
            .DisplayMember = "MES_ANO"
            .ValueMember = "TABLE_NAME"
        End With

        Try

            txtRota.Focus()

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmFaturaporEmail_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdfechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdfechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The cursor is reset to default after lPrint returns. This also covers lPrint's early exit
    ''' when no rows are found, where lPrint itself does not reset it.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        Me.Cursor = Cursors.WaitCursor
        sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
        Me.Cursor = Cursors.WaitCursor
        Call lPrint("rptLeituraMensal")
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so typed text can sit inside a quoted SQL literal:
    ''' O'Neil becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function sTextoSql(ByVal sValor As String) As String
        Return Replace(Replace(sValor, "\", "\\"), "'", "''")
    End Function

    Private Sub lPrint(ByVal vNomeRPT As String)

        Dim dt As DataTable
        Dim DsRelatorio As DataSet
        Dim sFiltro As String
        Dim sMesAno As String
        ' SelectedValue is the table name from the combo's ValueMember, not the month text shown
        ' to the user.
        sMesAno = cboMesAno.SelectedValue

        Try
            Dim sDataImpresso As String
            Dim report As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            ' Only the name rptLeituraMensal produces a report; any other name falls through and
            ' just resets the cursor.
            If vNomeRPT = "rptLeituraMensal" Then

                DsRelatorio = New DataSet
                sDataImpresso = "Relatório de Data de Leitura"

                '//Monta a string para verificar quais os parametros a serem acrescentados no comando sql.

                sFiltro = "SELECT "
                sFiltro &= "    uc.rota, lm.zona, lm.livro, lm.conta, lm.nome, lm.dt_leit DTLEITURA, lm.dt_leitant DTLEITURA_ANT, e.logotipo "
                ' The chosen backup table is joined to uc_faturamento on zone, book and account to
                ' get the route. empresa has no join condition, so its logotipo is attached to
                ' every row.
                sFiltro &= " FROM " & sMesAno & " lm , uc_faturamento uc, empresa e "
                sFiltro &= " WHERE lm.zona = uc.zona and lm.livro = uc.livro and lm.conta = uc.conta   "

                ' Each filter is added only when its box is not empty, so with all four boxes
                ' empty every matching row of the month is reported.
                If txtRota.Text <> "" Then
                    sFiltro &= " AND uc.rota  = '" & sTextoSql(Me.txtRota.Text) & "' "
                End If

                If txtZona.Text <> "" Then
                    sFiltro &= " And lm.zona  = '" & sTextoSql(Me.txtZona.Text) & "' "
                End If

                If txtLivro.Text <> "" Then
                    sFiltro &= " AND lm.livro  = '" & sTextoSql(Me.txtLivro.Text) & "' "
                End If

                If txtConta.Text <> "" Then
                    sFiltro &= " AND lm.conta  = '" & sTextoSql(Me.txtConta.Text) & "' "
                End If

                sFiltro &= " ORDER BY lm.zona,lm.livro,lm.conta ASC"

                objABD.QUERY_NAME = sFiltro
                dt = repABD.Consultar(objABD)

                ' The table is renamed before binding, so the report receives its data under the
                ' name REL_LEITURA_MENSAL.
                DsRelatorio.Tables.Add(dt)
                DsRelatorio.Tables(0).TableName = "REL_LEITURA_MENSAL"

                ' An empty result shows a notice and leaves without building or showing a report.
                If DsRelatorio.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                report = New rptLeituraMensal
                report.SetDataSource(DsRelatorio.Tables(0))
                report.SetParameterValue("nomeempresa", sNomeEmpresa)
                report.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                report.SetParameterValue("cepempresa", sCepEmpresa)
                report.SetParameterValue("ufempresa", sUFempresa)
                report.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                report.SetParameterValue("bairroempresa", sBairroEmpresa)
                report.SetParameterValue("foneempresa", sFoneEmpresa)
                report.SetParameterValue("websiteempresa", sWebEmpresa)
                report.SetParameterValue("TipoRelatorio", sDataImpresso)
                ' MesAno uses the combo's displayed text, such as 03/2024, rather than the table
                ' name used in the query.
                report.SetParameterValue("MesAno", cboMesAno.Text)

                ' Analytic mode suppresses GroupHeaderSection2 and shows Section3. Otherwise the
                ' reverse applies, and the txtZLC and txtNOME objects are also hidden.
                If rdbAnalitico.Checked = True Then
                    report.ReportDefinition.Sections("GroupHeaderSection2").SectionFormat.EnableSuppress = True
                    report.ReportDefinition.Sections("Section3").SectionFormat.EnableSuppress = False
                Else
                    report.ReportDefinition.Sections("GroupHeaderSection2").SectionFormat.EnableSuppress = False
                    report.ReportDefinition.Sections("Section3").SectionFormat.EnableSuppress = True

                    report.ReportDefinition.ReportObjects("txtZLC").ObjectFormat.EnableSuppress = True
                    report.ReportDefinition.ReportObjects("txtNOME").ObjectFormat.EnableSuppress = True

                End If

                ' The report is handed to the default instance of frmViewRelatorios, which is
                ' shown at 100% zoom and then maximized.
                frmViewRelatorios.rpt = report
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório"
                frmViewRelatorios.Show()

                frmViewRelatorios.WindowState = FormWindowState.Maximized
                Me.Cursor = Cursors.Default
            End If

            Me.Cursor = Cursors.Default
        Catch e As Exception

            ' Any failure while querying or building the report is reported with Err.Description,
            ' which reflects the caught exception, plus the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub frmEmailEnvio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter is passed to TabEnter and Escape closes the form. If KeyAscii ends up as 0, the
        ' key is marked handled so it is not processed further.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case System.Windows.Forms.Keys.Enter
                    Call TabEnter(KeyAscii, eventArgs)

                Case System.Windows.Forms.Keys.Escape
                    Me.Close()
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                ' Selecting the whole text on entry lets a new value replace the old one in a
                ' single typing pass.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Backspace and the digits 0–9 pass through. Any other key is turned into 0 and marked
            ' handled, so it never reaches the box.
            If KeyAscii <> System.Windows.Forms.Keys.Back Then
                If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                ' Pads the zone to three digits on leaving, so 7 becomes 007, matching the
                ' zero-padded text sent in the query.
                .Text = VB6.Format(.Text, "000")
            End With
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> System.Windows.Forms.Keys.Back Then
                If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                ' Pads the book to two digits, so 5 becomes 05.
                .Text = VB6.Format(.Text, "00")
            End With
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> System.Windows.Forms.Keys.Back Then
                If KeyAscii < Asc("0") Or KeyAscii > Asc("9") Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Pads the account to six digits, so 123 becomes 000123. Leaving this box also
                ' clears the route, so a zone, book and account search does not carry an old route
                ' filter.
                .Text = VB6.Format(.Text, "000000")
                Me.txtRota.Text = ""
            End With
        Catch e As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Click(sender As Object, e As EventArgs) Handles txtRota.Click
        Try
            ' Click repeats the select-all done on Enter, since a mouse click can place the caret
            ' after the Enter handler has selected the text.
            txtRota.SelectionStart = 0
            txtRota.SelectionLength = Len(txtRota.Text)
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Enter(sender As Object, e As EventArgs) Handles txtRota.Enter
        Try
            With txtRota
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Leave(sender As Object, e As EventArgs) Handles txtRota.Leave
        Try
            ' Leaving the route box clears zone, book and account. Leaving the account box clears
            ' the route, so a search usually uses one of the two filter styles. Leaving zone or
            ' book alone clears nothing.
            Me.txtZona.Text = ""
            Me.txtLivro.Text = ""
            Me.txtConta.Text = ""

        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
