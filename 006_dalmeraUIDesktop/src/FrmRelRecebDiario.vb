' Builds a daily receipts report from the nf table by payment date, either one line per day or one
' line per zona/livro/conta within each day. On load the form fills the bank list and drops and
' recreates the work table AUX_RECEBIMENTO_DIA. On print, RelRecebDiarioDetalhado empties that
' table, runs a grouped query for the chosen period and bank, writes one formatted row per group,
' loads company data and calls lPrint. lPrint reads the work table back into an in-memory DataSet,
' adds the company logo and report parameters, and shows the result in the shared report viewer.
' Closing the form drops the work table.
Imports dalmera.Facade
Imports dalmera.Util
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class FrmRelRecebDiario
    Inherits System.Windows.Forms.Form

    Dim istrTamCol As String
    Dim ilngBanId As Integer

    ''' <summary>
    ''' Query text is placed in the entity's QUERY_NAME and handed to a repository, either Consultar
    ''' to get a DataTable back or Execute for statements that return no rows.
    ''' </summary>
    Dim objAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    Dim objExecAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Dim dt1 As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable
    ''' <summary>
    ''' Shared result table, reused by CarregaComboBancos for the bank list and by
    ''' RelRecebDiarioDetalhado for the grouped totals.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' Logo and company fields are filled by sDadosEmpresa just before printing, and lPrint reads
    ''' them for the IMAGEM column and the report parameters.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String, sEnderecoEmpresa As String, sCepEmpresa As String
    Dim sCidadeEmpresa As String, sUFempresa As String, sBairroEmpresa As String
    Dim sFoneEmpresa As String, sWebEmpresa As String
    ''' <summary>
    ''' Set on each row of the report loop to "Detalhado" or "Resumido", and appended to the report
    ''' title in lPrint.
    ''' </summary>
    Dim stipo As String

    Private Sub cmbBanco_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBanco.TextChanged
        ' Both text and selection changes refresh ilngBanId, so the id always follows the visible
        ' entry.
        ilngBanId = VB6.GetItemData(cmbBanco, cmbBanco.SelectedIndex)
    End Sub

    Private Sub cmbBanco_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBanco.SelectedIndexChanged
        ilngBanId = VB6.GetItemData(cmbBanco, cmbBanco.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Locks the filter controls while the report is built and shown. RelRecebDiarioDetalhado
    ''' catches its own errors, so the re-enabling lines below still run when that routine fails.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            Cursor = Windows.Forms.Cursors.WaitCursor
            cmdImprimir.Enabled = False
            cmdFechar.Enabled = False
            dtpIni.Enabled = False
            dtpFim.Enabled = False
            cmbBanco.Enabled = False
            cmbModelo.Enabled = False

            RelRecebDiarioDetalhado()

            cmdImprimir.Enabled = True
            cmdFechar.Enabled = True
            dtpIni.Enabled = True
            dtpFim.Enabled = True
            cmbBanco.Enabled = True
            cmbModelo.Enabled = True
            Cursor = Windows.Forms.Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills AUX_RECEBIMENTO_DIA with one row per group and then prints it. cmbModelo index 1
    ''' selects the detailed layout, which groups by zona, livro, conta and datapag; any other index
    ''' groups by datapag alone.
    ''' </summary>
    Private Sub RelRecebDiarioDetalhado()
        Try

            Dim sSQL As String
            Dim dTotalCotaPart As Double
            Dim iTotalFat As Integer
            Dim dvalor As Double, dvalorliq As Double
            Dim dsdtpag As DateTime, inumnf As Integer

            Dim zona, livro, conta As String

            lblInfo.Text = "Montando o Relatório..."
            lblInfo.Refresh()

            ' The work table is emptied first so rows from a previous print in the same session do
            ' not leak into this report.
            sSQL = ""
            sSQL = sSQL & "delete from AUX_RECEBIMENTO_DIA"
            objExecAtualizaBancoDados.QUERY_NAME = sSQL
            repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSQL = ""
            sSQL = sSQL & " SELECT `datapag`, "
            If cmbModelo.SelectedIndex = 1 Then
                sSQL = sSQL & "        `zona`, `livro`, `conta`, "
            End If
            sSQL = sSQL & "        SUM(`valortot`) `tot1`, "
            ' tot2 falls back to valortot whenever valorliq is NULL or zero. For example, valortot
            ' 100 with valorliq NULL or 0 counts as 100, and with valorliq 80 it counts as 80.
            sSQL = sSQL & "        SUM(IF(IFNULL(`valorliq`, `valortot`) = 0, `valortot`, IFNULL(`valorliq`, `valortot`))) `tot2`, "
            sSQL = sSQL & "        COUNT(`numnf`) `qtde` "
            sSQL = sSQL & "  FROM nf "
            ' Both ends of the range are inclusive, and the dates are sent as yyyy-MM-dd text.
            sSQL = sSQL & " WHERE datapag BETWEEN '" & VB6.Format(dtpIni.Value, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpFim.Value, "yyyy-MM-dd") & "' "
            If ilngBanId <> 999 Then
                sSQL = sSQL & "   AND banarrec = " & ilngBanId & ""
            End If
            If cmbModelo.SelectedIndex = 1 Then
                sSQL = sSQL & " GROUP BY  `zona`, `livro`, `conta`, `datapag` "
                sSQL = sSQL & " ORDER BY `datapag` ASC, `zona` ASC, `livro` ASC, `conta` ASC "
            Else
                sSQL = sSQL & " GROUP BY `datapag` ASC "
            End If

            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                ' BarraProgresso is first called with the total row count, then once per row with
                ' a step of 1.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                dTotalCotaPart = 0
                iTotalFat = 0
                For Each row As DataRow In dt.Rows
                    If cmbModelo.SelectedIndex = 1 Then
                        zona = Trim(IIf(IsDBNull(row.Item("zona")), "", row.Item("zona")))
                        livro = Trim(IIf(IsDBNull(row.Item("livro")), "", row.Item("livro")))
                        conta = Trim(IIf(IsDBNull(row.Item("conta")), "", row.Item("conta")))
                        stipo = "Detalhado"
                    Else
                        zona = "000"
                        livro = "00"
                        conta = "000000"
                        stipo = "Resumido"
                    End If

                    ' IIf evaluates both branches and returns Object. A NULL payment date becomes
                    ' the text "1900-01-01", which is then converted to DateTime.
                    dsdtpag = IIf(IsDBNull(row.Item("datapag")), "1900-01-01", row.Item("datapag"))
                    dvalor = IIf(IsDBNull(row.Item("tot1")), 0, row.Item("tot1"))
                    dvalorliq = IIf(IsDBNull(row.Item("tot2")), 0, row.Item("tot2"))

                    inumnf = IIf(IsDBNull(row.Item("qtde")), 0, row.Item("qtde"))

                    dTotalCotaPart = dTotalCotaPart + IIf(dvalorliq = 0, dvalor, dvalorliq)
                    iTotalFat = iTotalFat + inumnf

                    ' Uses the MySQL-style INSERT ... SET form. Only DATA, VALOR, ZLC and
                    ' QUANTIDADE are set here, so NOME and TIPO are left unset in the work table.
                    sSQL = "Insert into AUX_RECEBIMENTO_DIA SET"
                    ' The DateTime is concatenated using the current culture's default text form,
                    ' and the column it goes into is VARCHAR(10).
                    sSQL = sSQL & " DATA = '" & dsdtpag & "' ,"
                    ' VALOR is stored as already formatted text with digit grouping and two
                    ' decimals, so the report shows it as text rather than as a number.
                    sSQL = sSQL & " VALOR = '" & VB6.Format(dvalor, "#,##0.00") & "',"
                    ' Numeric codes are zero-padded to 3, 2 and 6 digits, so zona 1, livro 2,
                    ' conta 345 give 001.02.000345.
                    sSQL = sSQL & " ZLC = '" & VB6.Format(zona, "000") & "." & VB6.Format(livro, "00") & "." & VB6.Format(conta, "000000") & "',"
                    sSQL = sSQL & " QUANTIDADE = '" & inumnf & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = sSQL
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next row


                ' Company data is loaded only when there are rows to print, right before lPrint
                ' uses it.
                Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, _
                         sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

                lPrint("rptRelRecebimentoDia")
                lblInfo.Text = "Pronto!"
                lblInfo.Refresh()
            Else
                lblInfo.Text = "Não foi encontrado faturas no periodo "
                lblInfo.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RelRecebDiarioDetalhado" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dtpIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpIni.ValueChanged
        ' Moves dtpFim to the last day of dtpIni's month by building a day/month/year string. The
        ' implicit conversion to Date reads that string with the current culture, so it depends on
        ' a day-first date order.
        dtpFim.Value = UltimoDiaMes(Month(dtpIni.Value), Year(dtpIni.Value)) & "/" & Month(dtpIni.Value) & "/" & Year(dtpIni.Value)
    End Sub


    Private Sub FrmRelRecebDiario_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Enter is passed to TabEnter and Esc closes the form through the same handler as the
            ' close button.
            Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
            ' KeyAscii is written back to the event. If it ends up 0, the key is marked handled
            ' and swallowed.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelRecebDiario_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmRelRecebDiario_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Assigning dtpIni raises ValueChanged when the value differs, which already moves
            ' dtpFim. The next line sets dtpFim again either way.
            dtpIni.Value = Date.Now

            dtpFim.Value = UltimoDiaMes(Month(dtpIni.Value), Year(dtpIni.Value)) & "/" & VB6.Format(dtpIni.Value, "mm/yyyy")
            cmbModelo.SelectedIndex = 0

            CarregaComboBancos()

            ' Recreating the work table on load means each opening of the form starts with an
            ' empty AUX_RECEBIMENTO_DIA.
            sCriaTabelaAuxiliares()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelRecebDiario_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drops the work table so it does not outlive the form. It is recreated on the next load.
    ''' </summary>
    Private Sub FrmRelRecebDiario_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            Dim sSQL As String


            sSQL = ""
            sSQL = sSQL & "DROP TABLE IF EXISTS AUX_RECEBIMENTO_DIA"
            objExecAtualizaBancoDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelRecebDiario_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub CarregaComboBancos()
        Try

            Dim sSQL As String


            With cmbBanco
                .Items.Add("000 - TODOS")
                VB6.SetItemData(cmbBanco, 0, 999)
            End With
            ' Only banks with tpmovto 'N' are listed. Each entry shows "nrbco - nmbco" and carries
            ' ban_id as its ItemData, or 0 when ban_id is NULL.
            sSQL = "SELECT `ban_id`, `nrbco`, `nmbco` FROM `bancos` WHERE `tpmovto` = 'N'  "
            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    cmbBanco.Items.Add(IIf(IsDBNull(row.Item("nrbco")), "000", row.Item("nrbco")) & " - " & Trim(IIf(IsDBNull(row.Item("nmbco")), "Indefinido", row.Item("nmbco"))))
                    VB6.SetItemData(cmbBanco, cmbBanco.Items.Count - 1, IIf(IsDBNull(row.Item("ban_id")), 0, row.Item("ban_id")))
                Next row
            End If

            With cmbBanco
                ' Selecting index 0 already raises SelectedIndexChanged, and the explicit read on
                ' the next line sets ilngBanId regardless.
                .SelectedIndex = 0
                ilngBanId = VB6.GetItemData(cmbBanco, .SelectedIndex)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaTabela" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only "rptRelRecebimentoDia" is handled; any other name just resets the cursor.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Dim LImagem() As Byte = Me.LImagem
        Dim oEmpresa As New dalmera.ENTIDADE.entidadeEmpresa
        Dim oRepEmpresa As New dalmera.BLL.Repositorio.repositorioEmpresa
        Try
            Dim dt1 As DataTable
            Dim dt2 As DataTable
            Dim StrSql As String

            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            '--------------------------------------------------------
            If vNomeRPT = "rptRelRecebimentoDia" Then
                dt2 = New DataTable
                dt2.Columns.Add("DATA", GetType(String))
                dt2.Columns.Add("VALOR", GetType(String))
                dt2.Columns.Add("ZLC", GetType(String))
                dt2.Columns.Add("QUANTIDADE", GetType(String))
                dt2.Columns.Add("NOME", GetType(String))
                dt2.Columns.Add("TIPO", GetType(String))
                ' The logo bytes are repeated on every row because the report reads the image from
                ' its data table, not from a parameter.
                dt2.Columns.Add("IMAGEM", GetType(Byte()))
                Dim dteste As New DataSet
                StrSql = ""
                StrSql = "SELECT * FROM AUX_RECEBIMENTO_DIA "

                objAtualizaBancoDados.QUERY_NAME = StrSql
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                If dt1.Rows.Count > 0 Then

                    For Each row As DataRow In dt1.Rows
                        ' Copies each work-table row and adds the logo. NOME and TIPO come from
                        ' columns that RelRecebDiarioDetalhado never fills.
                        dt2.Rows.Add(row("DATA"), row("VALOR"), row("ZLC"), row("QUANTIDADE"), row("NOME"), row("TIPO"), LImagem)

                    Next
                End If

                dteste.Tables.Add(dt2)
                ' This table name is the one the report's data source is matched against when
                ' SetDataSource is called.
                dteste.Tables(0).TableName = "REL_RECEBIMENTOS_DIA"

                ' With no rows the user is told so and the viewer is never opened.
                If dteste.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                rpt = New rptRelRecebimentoDia
                rpt.SetDataSource(dteste)
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                ' The period parameter uses the default text form of both DateTimePicker values.
                rpt.SetParameterValue("MesAnoRef", "Período: " & dtpIni.Value & " Até: " & dtpFim.Value)
                rpt.SetParameterValue("NomeRel", "Posição de Recebimento Por dia - " & stipo)
                My.Forms.frmViewRelatorios.rpt = rpt
                My.Forms.frmViewRelatorios.CRViewer.Zoom(100)
                My.Forms.frmViewRelatorios.Text = "Recebimento do dia"
                ' ShowDialog blocks, so cmdImprimir_Click re-enables its controls only after the
                ' viewer is closed.
                My.Forms.frmViewRelatorios.ShowDialog()
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drop-then-create guarantees the current column layout, even if an older AUX_RECEBIMENTO_DIA
    ''' already exists. Every column is VARCHAR, so dates, amounts and counts are all stored as
    ''' preformatted text.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliares()
        Try
            Dim sSQL As String


            sSQL = ""
            sSQL = sSQL & "DROP TABLE IF EXISTS AUX_RECEBIMENTO_DIA"
            objExecAtualizaBancoDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSQL = ""
            sSQL = sSQL & "create table IF NOT EXISTS AUX_RECEBIMENTO_DIA("
            sSQL = sSQL & "DATA VARCHAR(10),"
            sSQL = sSQL & "VALOR  VARCHAR(20),"
            sSQL = sSQL & "ZLC  VARCHAR(20),"
            sSQL = sSQL & "NOME  VARCHAR(50),"
            sSQL = sSQL & "TIPO  VARCHAR(30),"
            sSQL = sSQL & "QUANTIDADE VARCHAR(20))"


            objExecAtualizaBancoDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliares" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
