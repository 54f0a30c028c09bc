''' <summary>
''' Lets the user type a route and lists the units on it that have no reading or no invoice, as a
''' Crystal report. The print button starts bgConsultaUCs with the trimmed route, and DoWork passes
''' that route and the shared dt to the query routine off the UI thread. RunWorkerCompleted runs on
''' the UI thread, resets the progress bar and, on success, calls GeraRelatorio. GeraRelatorio loads
''' the company fields, and lPrintRel copies dt into a new table, fills the report parameters and
''' shows the viewer modally. Closing the form asks a running query to cancel.
''' </summary>
Public Class frmRelUCSemFatura

    ''' <summary>
    ''' Shared by both threads: DoWork hands it to the query, and lPrintRel reads its rows after the
    ''' worker completes.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Company logo and details are passed to sDadosEmpresa in GeraRelatorio, then used as report
    ''' parameters; the logo is copied into the IMAGEM column of every row.
    ''' </summary>
    Private LImagem() As Byte
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    Private bValidacao As Boolean

    Private Sub frmRelUCSem_Fatura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            txtRota.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frRelUCSem_Fatura_Load", _
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdfechar_Click(sender As Object, e As EventArgs) Handles cmdfechar.Click
        ' Cancellation is cooperative: DoWork checks it only after the query returns, so the query
        ' itself runs to the end.
        If Me.bgConsultaUCs.IsBusy = True Then Me.bgConsultaUCs.CancelAsync()
        Me.Close()
    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        ' Disabled so a second RunWorkerAsync cannot start while the worker is busy. The error and
        ' success branches re-enable it; the cancelled branch leaves it disabled.
        Me.cmdImprimir.Enabled = False
        lblInfo.Text = "Consultando o banco de dados!..."
        ProgressBar.Style = ProgressBarStyle.Marquee
        ' Dropping the speed to 0 and then raising it restarts the marquee animation.
        ProgressBar.MarqueeAnimationSpeed = 0
        ProgressBar.MarqueeAnimationSpeed = 5

        ' The route is read here, on the UI thread, and passed as the argument so DoWork never
        ' touches txtRota.
        Me.bgConsultaUCs.RunWorkerAsync(txtRota.Text.Trim())
    End Sub

    Private Sub bgConsultaUCs_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgConsultaUCs.DoWork
        Try
            Consulta_Unidades_Sem_Leituras_Ou_Sem_Faturas(dt, CStr(e.Argument))

            ' Marking the result cancelled makes RunWorkerCompleted take the cancelled branch, so
            ' no report is built.
            If Me.bgConsultaUCs.CancellationPending = True Then
                e.Cancel = True
                Exit Sub
            End If
        Catch ex As Exception
            ' The rethrown exception reaches RunWorkerCompleted as e.Error.
            Throw
        End Try
    End Sub

    Private Sub bgConsultaUCs_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgConsultaUCs.RunWorkerCompleted
        If e.Cancelled = True Then
            Me.ProgressBar.MarqueeAnimationSpeed = 0
            Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Blocks
            Me.ProgressBar.Value = 0
            Me.lblInfo.Text = "Consulta foi cancelada pelo usuário!"
        ElseIf Not (e.Error Is Nothing) Then
            Me.ProgressBar.MarqueeAnimationSpeed = 0
            Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Blocks
            Me.ProgressBar.Value = 0
            Me.lblInfo.Text = "Ocorreu um erro ao gerar consulta no banco de dados!"
            cmdImprimir.Enabled = True
        Else
            Me.ProgressBar.MarqueeAnimationSpeed = 0
            Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Blocks
            Me.ProgressBar.Value = 0
            ' The report viewer is shown modally inside this call, so the button comes back only
            ' after the viewer is closed.
            GeraRelatorio()
            cmdImprimir.Enabled = True
        End If
    End Sub

    Private Sub GeraRelatorio()
        Me.Cursor = Cursors.WaitCursor
        ' Must run before lPrintRel, which reads these fields for the parameters and the logo
        ' column.
        sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, _
                    sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
        Me.Cursor = Cursors.WaitCursor
        lPrintRel("rptRelEUcSemFatura")
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lPrintRel(ByVal vNomeRPT As String)
        Dim tblSemFatura As DataTable
        Dim dsRelat As DataSet
        Dim sUF As String
        Dim Empresa As New dalmera.ENTIDADE.entidadeEmpresa()
        Dim EmpresaRepo As New dalmera.BLL.Repositorio.repositorioEmpresa()

        ' Built from the configured month/year by taking four characters from index 3, then two
        ' from index 0; for example, "05/2024" gives "2024" & "05" = "202405". It is computed
        ' outside the Try, so a value shorter than seven characters throws out of this method.
        Dim AnoMesFatur As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "").ToString.Substring(3, 4) & GetConfig("mes.ano.faturamento", Nothing, Nothing, "").ToString.Substring(0, 2)

        Try
            Dim rptRelat As CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim sTituloRelatorio As String = "Relatório de UC's sem Leituras ou Faturas"

            ' Only this report name builds a report; any other name falls through to the success
            ' message.
            If vNomeRPT = "rptRelEUcSemFatura" Then

                tblSemFatura = New DataTable()

                ' Rows.Add below fills these columns by position, so their order must match the
                ' argument order there.
                tblSemFatura.Columns.Add("ZLC", GetType(String))
                tblSemFatura.Columns.Add("NOME", GetType(String))
                tblSemFatura.Columns.Add("ROTA", GetType(String))
                tblSemFatura.Columns.Add("SEQUENCIA", GetType(String))
                tblSemFatura.Columns.Add("SITUACAO", GetType(String))
                tblSemFatura.Columns.Add("DATA_LIGACAO", GetType(String))
                tblSemFatura.Columns.Add("DATA_DESLIGAMENTO", GetType(String))
                tblSemFatura.Columns.Add("DATA_CORTE", GetType(String))
                tblSemFatura.Columns.Add("DT_LEITURA", GetType(String))
                tblSemFatura.Columns.Add("NUMNF", GetType(String))
                tblSemFatura.Columns.Add("IMAGEM", GetType(Byte()))
                tblSemFatura.Columns.Add("GRUPO", GetType(String))

                dsRelat = New DataSet()

                If dt.Rows.Count > 0 Then
                    ' Called once before the loop with 0 and the row count, then once after each
                    ' row with 1 and 0.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "... Carregando as informações do Relatório... ")
                    For Each dtRow As DataRow In dt.Rows
                        ' Values are taken by column name from the query result; a missing column
                        ' raises an error caught by the handler below.
                        tblSemFatura.Rows.Add(dtRow("ZLC"), dtRow("NOME"), dtRow("ROTA"), dtRow("SEQUENCIA"),
                                              dtRow("SITUACAO"), dtRow("DATA_LIGACAO"), dtRow("DATA_DESLIGAMENTO"),
                                              dtRow("DATA_CORTE"), dtRow("DT_LEITURA"), dtRow("NUMNF"), _
                                              LImagem, dtRow("GRUPO"))

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "... Carregando as informações do Relatório... ")
                    Next

                    lblInfo.Text = "Relatório sendo gerado... Aguarde!..."

                    dsRelat.Tables.Add(tblSemFatura)

                    ' The table is renamed so SetDataSource can bind it to the table name the
                    ' report was designed with.
                    dsRelat.Tables(0).TableName = "REL_UC_SEM_FATURA"

                    rptRelat = New rptRelEUcSemFatura
                    rptRelat.SetDataSource(dsRelat)

                    ' Each name must match a parameter defined in rptRelEUcSemFatura.
                    rptRelat.SetParameterValue("nomeempresa", sNomeEmpresa)
                    rptRelat.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    rptRelat.SetParameterValue("cepempresa", sCepEmpresa)
                    rptRelat.SetParameterValue("ufempresa", sUFempresa)
                    rptRelat.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    rptRelat.SetParameterValue("bairroempresa", sBairroEmpresa)
                    rptRelat.SetParameterValue("foneempresa", sFoneEmpresa)
                    rptRelat.SetParameterValue("websiteempresa", sWebEmpresa)
                    rptRelat.SetParameterValue("TipoRelatorio", sTituloRelatorio)

                    frmViewRelatorios.rpt = rptRelat
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório"
                    frmViewRelatorios.WindowState = FormWindowState.Maximized
                    ' ShowDialog blocks until the viewer closes, so the report is disposed only
                    ' after the user is done with it.
                    frmViewRelatorios.ShowDialog()
                    rptRelat.Dispose()
                    Me.Cursor = Cursors.Default

                Else
                    ' With no rows, the method leaves before the success text below; GeraRelatorio
                    ' still resets the cursor.
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Me.Cursor = Cursors.Default
            End If

            ' Also reached when the report name did not match and nothing was shown.
            lblInfo.Text = "Relatório gerado com Sucesso! ..."
            lblPerc.Text = ""
            ProgressBar.Value = 0
        Catch ex As Exception
            ' Any failure while building or showing the report ends here, and the progress bar and
            ' label keep their last state.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrintRel", _
                            "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Click(sender As Object, e As EventArgs) Handles txtRota.Click
        Try
            With Me.txtRota
                ' Selecting the whole route on click and on focus lets typing replace the previous
                ' route instead of appending to it.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Enter(sender As Object, e As EventArgs) Handles txtRota.Enter
        Try
            With Me.txtRota
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRota_Leave(sender As Object, e As EventArgs) Handles txtRota.Leave
        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
