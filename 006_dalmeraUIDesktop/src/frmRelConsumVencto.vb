' Builds and shows a report of consumer units filtered by billing month, due day and bank. On load
' it fills the month from configuration, the due-day list from a semicolon-separated setting and
' the bank list from the bancos table, and it creates the AUX_LANCTO_VENCTO work table if needed.
' Emitting the report disables the inputs, deletes this computer's rows from the work table,
' refills them through TempTable, loads company data and hands off to lPrint, which reads the rows
' back and shows the Crystal report. Rows are tagged with My.Computer.Name, so several
' workstations can share the work table without mixing their data.
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelConsumVencto
    Inherits System.Windows.Forms.Form

    Private intBanID As Short

    ''' <summary>
    ''' The first entity/repository pair runs SELECTs through Consultar. The second pair runs
    ''' DELETE, INSERT and CREATE statements through Execute. Each use overwrites QUERY_NAME on the
    ''' entity before the call.
    ''' </summary>
    Private objAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private objExecAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
    Private repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' dt receives the bancos rows in CarregaComboBancos, and dt1 receives the TempTable result
    ''' before being set back to Nothing. lPrint declares its own locals with these names, which
    ''' shadow the fields there.
    ''' </summary>
    Private dt As DataTable, dt1 As DataTable, dt2 As DataTable, dt3 As DataTable, dt4 As DataTable
    ''' <summary>
    ''' These fields are passed to sDadosEmpresa before printing, and lPrint sends the string fields
    ''' to the report as its company parameters.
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

    ''' <summary>
    ''' Each helper called here has its own Try/Catch that does not rethrow. A failure in one helper
    ''' therefore shows a message and loading continues with the next. Only an error in the
    ''' GetConfig call ends the sequence early.
    ''' </summary>
    Private Sub frmRelConsumVencto_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            pegaDataVencimento()
            CarregaComboBancos()
            sCriaTabelaAuxiliar()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelConsumVencto_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter (13) and Tab (9) go to TabEnter and are then swallowed. KeyAscii becomes 0, KeyChar
    ''' becomes Chr(0) and Handled is set, so the focused control never receives the key. All other
    ''' keys pass through unchanged.
    ''' </summary>
    Private Sub frmRelConsumVencto_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try

            Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
            If KeyAscii = 13 Or KeyAscii = 9 Then
                TabEnter(KeyAscii, eventArgs)
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelConsumVencto_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Selecting the whole text on entry lets the user type a new month over the old one.
    ''' </summary>
    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try
            With txtMesAno
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Try

            With txtMesAno
                ' After FormataData reformats the text in mode 1, a blank result is replaced by
                ' the configured billing month. The field is therefore never left empty for the
                ' queries in TempTable.
                .Text = FormataData(txtMesAno, 1)
                If Len(Trim(.Text)) = 0 Then
                    .Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' The order of steps matters. Controls are disabled first, the old rows for this computer are
    ''' cleared, the work table is refilled, company data is loaded and the report is printed.
    ''' Finally re-enables the controls even after an error.
    ''' </summary>
    Private Sub cmdEmitir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEmitir.Click
        Try
            Dim Qry As String
            Dim aModo As Boolean = False

            LigaDesliga(aModo)
            ' Without this DELETE, rows from an earlier run on the same computer would stay in the
            ' work table and show up again in the report.
            Qry = "DELETE FROM AUX_LANCTO_VENCTO WHERE nm_usuario=" & Chr(34) & My.Computer.Name & Chr(34)

            objExecAtualizaBancoDados.QUERY_NAME = Qry
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ' TempTable rethrows after showing its own message. A failed load therefore skips the
            ' company lookup and printing and lands in the Catch below, which shows a second
            ' message.
            TempTable()
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa,
                             sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            lPrint("rptConsumidorVencto")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEmitir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            LigaDesliga(True)
        End Try
    End Sub

    Private Sub cboBanco_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboBanco.SelectedIndexChanged
        ' This keeps intBanID in step with the combo so TempTable reads the bank chosen at the
        ' moment of emitting.
        intBanID = CType(VB6.GetItemData(cboBanco, cboBanco.SelectedIndex), Short)
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This splits the "data.vencimento" setting on semicolons into cboDia. A blank first item
    ''' means "no day filter". For example, "05;10;20;" gives "", "05", "10", "20". A last piece
    ''' with no semicolon after it is never added, so "05;10" gives only "" and "05".
    ''' </summary>
    Private Sub pegaDataVencimento()
        Dim lvencimento As String
        Dim acVencto As String
        Dim ii As Short
        Try

            lvencimento = GetConfig("data.vencimento", Nothing, Nothing, "")
            acVencto = ""
            ii = 1
            cboDia.Items.Clear()
            cboDia.Items.Add(acVencto)
            Do While ii <= Len(lvencimento)
                If Mid(lvencimento, ii, 1) <> ";" Then
                    acVencto = acVencto & Mid(lvencimento, ii, 1)
                Else
                    If Mid(lvencimento, ii, 1) = ";" Then
                        cboDia.Items.Add(acVencto)
                        acVencto = ""
                    End If
                End If
                ii = ii + 1
            Loop

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: pegaDataVencimento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each bank becomes an entry "nrbco - nmbco", with " (DEBITO)" added when tpmovto is "D", and
    ''' its ban_id goes into the item data. For example, nrbco 041, nmbco "ABC " and tpmovto D give
    ''' "041 - ABC (DEBITO)". A null nrbco shows as "000" and a null name as "Indefinido". Items are
    ''' not cleared first, and Load is the only caller.
    ''' </summary>
    Private Sub CarregaComboBancos()
        Try
            Dim Qry As String

            Qry = "SELECT ban_id, nrbco, nmbco, tpmovto FROM bancos"
            objAtualizaBancoDados.QUERY_NAME = Qry
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            cboBanco.Items.Add("000 - TODOS")
            ' 999 is the value TempTable checks to mean that no bank filter applies.
            VB6.SetItemData(cboBanco, 0, 999)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    cboBanco.Items.Add(
                        IIf(IsDBNull(dr("Nrbco")), "000", dr("Nrbco")) & " - " &
                        Trim(CType(IIf(IsDBNull(dr.Item("nmbco")), "Indefinido", dr.Item("nmbco")), String)) &
                         IIf(dr("tpmovto").ToString() = "D", " (DEBITO)", "")
                    )
                    VB6.SetItemData(cboBanco, cboBanco.Items.Count - 1, CShort(IIf(IsDBNull(dr.Item("ban_id")), 0, dr.Item("ban_id"))))
                Next
            Else
                cboBanco.Items.Add("(nenhum banco)")
                VB6.SetItemData(cboBanco, cboBanco.Items.Count - 1, 0)
            End If
            cboBanco.SelectedIndex = 0
            intBanID = CType(VB6.GetItemData(cboBanco, cboBanco.SelectedIndex), Short)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaComboBancos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This workstation's rows are removed from the work table when the form closes.
    ''' </summary>
    Private Sub frmRelConsumVencto_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' The computer name is bound as the named parameter @maquina from the anonymous
            ' object. This matches the same rows that cmdEmitir_Click deletes with its
            ' concatenated statement.
            BLL.Repositorio.repositorioBase.Executar("DELETE FROM AUX_LANCTO_VENCTO WHERE nm_usuario = @maquina", New With {.maquina = My.Computer.Name})

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelConsumVencto_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This doubles backslashes and single quotes so the text can sit inside a single-quoted SQL
    ''' literal. For example, O'Brien\x becomes O''Brien\\x. Callers replace DBNull with a default
    ''' before calling, because CStr is applied directly.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As Object) As String
        Return Replace(Replace(CStr(valor), "\", "\\"), "'", "''")
    End Function

    Private Sub TempTable()
        Try
            Dim Qry As String
            Dim acFazer As String
            Dim iiBanId As Short
            Dim acBanco As String
            Dim acVlPG As Double
            Dim acdestinoST As String

            acFazer = ""
            If Len(Trim(cboDia.Text)) > 0 Then
                acFazer = " u.diavenc = " & cboDia.Text
            End If
            If intBanID <> 999 Then
                If Len(Trim(cboDia.Text)) > 0 Then
                    acFazer = acFazer & " AND u.banco = " & intBanID
                Else
                    acFazer = acFazer & " u.banco = " & intBanID
                End If
            End If

            ' The comma join with bancos, matched on u.banco = bancos.ban_id, leaves out units
            ' whose bank has no bancos row. The LEFT JOIN to nf keeps units that have no invoice
            ' for the month, with a null valortot. IFNULL keeps those rows from being dropped by
            ' the <> 'C' test, while invoices flagged 'C' are excluded.
            Qry = ""
            Qry += "SELECT u.zona, u.livro, u.conta, u.nome, "
            Qry += "       u.agenc, u.cc, u.rota, u.banco, "
            Qry += "       u.diavenc, u.situacao, CONCAT(bancos.nrbco, ' - ', bancos.nmbco) AS bancoRet, nf.valortot "
            Qry += "  FROM bancos, uc_faturamento u "
            Qry += "  LEFT JOIN nf "
            Qry += "    ON nf.mesano = '" & SqlTexto(txtMesAno.Text) & "' "
            Qry += "   AND nf.zona = u.zona "
            Qry += "   AND nf.livro = u.livro "
            Qry += "   AND nf.conta = u.conta "
            Qry += " WHERE IFNULL(nf.flgst,'') <> 'C' "
            Qry = Qry & "   AND u.banco = bancos.ban_id " & IIf(Len(Trim(acFazer)) > 0, " AND " & acFazer, "")

            objAtualizaBancoDados.QUERY_NAME = Qry
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            lblAcao.Text = "Buscando os dados..."
            lblAcao.Refresh()

            If dt1.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt1.Rows.Count, "")
                For Each dr As DataRow In dt1.Rows
                    lblAcao.Text = "Processando " & ProgressBar.Value & " de " & ProgressBar.Maximum
                    lblAcao.Refresh()
                    ' A null valortot, which means the unit has no invoice for the month, is
                    ' stored as 0.
                    acVlPG = CType(IIf(IsDBNull(dr("ValorTot")), 0, dr("ValorTot")), Double)
                    ' The bank id written to the work table is the text before the first " -" in
                    ' bancoRet, which is nrbco and not ban_id. For example, "041 - ABC" has " -"
                    ' at position 4, Mid takes "041", and Val gives 41.
                    iiBanId = Val(Mid(CType(dr("bancoRet"), String), 1, InStr(1, CType(dr("bancoRet"), String), " -") - 1))
                    acBanco = CType(dr("bancoRet"), String)

                    ' Because the columns are named, only this list and the VALUES order below
                    ' have to match each other.
                    Qry = "INSERT INTO AUX_LANCTO_VENCTO (`nm_usuario`, "
                    Qry += "`id_banco`, "
                    Qry += "`nm_banco`, "
                    Qry += "`zona`, "
                    Qry += "`livro`, "
                    Qry += "`conta`, "
                    Qry += "`nome`, "
                    Qry += "`situacao`, "
                    Qry += "`agencia`, "
                    Qry += "`cc`, "
                    Qry += "`rota`,"
                    Qry += "`mesano`,"
                    Qry += "`valor`, "
                    Qry += "`diavenc`) VALUES ( '" & My.Computer.Name & "',"
                    Qry += iiBanId & ","
                    Qry += "'" & SqlTexto(acBanco) & "',"
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("Zona")), "000", dr("Zona"))) & "'" & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("Livro")), "00", dr("Livro"))) & "'" & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("Conta")), "000000", dr("Conta"))) & "'" & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("nome")), "", dr("nome"))) & "'" & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("situacao")), "", dr("situacao"))) & "'" & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("agenc")), "", dr("agenc"))) & "'" & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("cc")), "", dr("cc"))) & "'" & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("ROTA")), "", dr("ROTA"))) & "'" & ","
                    Qry += "'" &
                           SqlTexto(txtMesAno.Text) & "',"
                    ' CType formats the Double with the current culture, so a comma decimal
                    ' separator is turned into a dot for SQL. For example, 123,45 becomes 123.45
                    ' and 0 stays 0.
                    Qry += Replace(CType(acVlPG, String), ",", ".") & ","
                    Qry = Qry & "'" &
                           SqlTexto(IIf(IsDBNull(dr("DiaVenc")), "00", dr("DiaVenc"))) & "')"

                    objExecAtualizaBancoDados.QUERY_NAME = Qry
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' BarraProgresso was set up with 0 and the row count before the loop and is
                    ' called with 1 and 0 after each insert. lblAcao reads the bar's Value and
                    ' Maximum that this helper maintains.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    ' DoEvents lets the labels and bar repaint during a long loop. The inputs were
                    ' disabled by LigaDesliga, so the emit button cannot be clicked again
                    ' meanwhile.
                    Application.DoEvents()
                Next
            End If

            dt1 = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TempTable", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Rethrowing stops cmdEmitir_Click before it prints from a partly filled table.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' aModo is declared ByRef but only read, so the literal True passed from cmdEmitir_Click's
    ''' Finally works. DoEvents lets the disabled state paint before the long work starts.
    ''' </summary>
    Private Sub LigaDesliga(ByRef aModo As Boolean)
        Try
            lblMesAno.Enabled = aModo
            lblDia.Enabled = aModo
            lblBanco.Enabled = aModo
            txtMesAno.Enabled = aModo
            cboDia.Enabled = aModo
            cboBanco.Enabled = aModo
            cmdEmitir.Enabled = aModo
            cmdFechar.Enabled = aModo
            Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigaDesliga", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This reads this computer's rows from the work table, binds them to the report with the
    ''' company parameters, and shows the viewer modally.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Dim dt As DataTable, dt1 As DataTable, dt2 As DataTable, Row As DataRow, dc As DataColumn
        Dim Ds As DataSet
        Dim acQry As String
        Dim LImagem As Byte()
        Dim repositorioEmpresa As repositorioEmpresa
        Dim entidadeEmpresa As entidadeEmpresa

        entidadeEmpresa = New ENTIDADE.entidadeEmpresa
        repositorioEmpresa = New repositorioEmpresa

        Try
            Dim rpt As New ReportDocument

            If vNomeRPT = "rptConsumidorVencto" Then
                dt1 = New DataTable
                dt1.Columns.Add("NM_USUARIO ", GetType(String))
                dt1.Columns.Add("ID_BANCO ", GetType(String))
                dt1.Columns.Add("NM_BANCO ", GetType(String))
                dt1.Columns.Add("ZONA ", GetType(String))
                dt1.Columns.Add("LIVRO ", GetType(String))
                dt1.Columns.Add("CONTA ", GetType(String))
                dt1.Columns.Add("NOME ", GetType(String))
                dt1.Columns.Add("SITUACAO ", GetType(String))
                dt1.Columns.Add("AGENCIA ", GetType(String))
                dt1.Columns.Add("CC ", GetType(String))
                dt1.Columns.Add("ROTA ", GetType(String))
                dt1.Columns.Add("MESANO  ", GetType(String))
                dt1.Columns.Add("VALOR ", GetType(String))
                dt1.Columns.Add("DIAVENC  ", GetType(String))
                dt1.Columns.Add("IMAGEM", GetType(Byte()))

                Ds = New DataSet
                acQry = ""

                acQry = "SELECT * FROM AUX_LANCTO_VENCTO WHERE NM_USUARIO = '" & My.Computer.Name & "'"

                objAtualizaBancoDados.QUERY_NAME = acQry
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each dr1 As DataRow In dt.Rows
                        dt1.Rows.Add(dr1("NM_USUARIO"),
                                      dr1("ID_BANCO"),
                                      dr1("NM_BANCO"),
                                      dr1("ZONA"),
                                      dr1("LIVRO"),
                                      dr1("CONTA"),
                                      dr1("NOME"),
                                      dr1("SITUACAO"),
                                      dr1("AGENCIA"),
                                      dr1("CC"),
                                      dr1("ROTA"),
                                      dr1("MESANO"),
                                      dr1("VALOR"),
                                      dr1("DIAVENC"),
                                      LImagem
                        )
                    Next
                End If

                ' The SELECT result dt is the table given to the report, renamed to
                ' REL_LANCTO_VENCTO. The empty check runs after it is added, so a run with no
                ' matching units shows the message and opens no viewer.
                Ds.Tables.Add(dt)
                Ds.Tables(0).TableName = "REL_LANCTO_VENCTO"
                If Ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The plain ReportDocument created earlier is replaced by the typed report before
                ' the data source is set.
                rpt = New rptConsumidorVencto()

                rpt.SetDataSource(Ds)
                ' These values come from the fields that sDadosEmpresa fills in cmdEmitir_Click.
                ' Calling lPrint without that step would send whatever the fields already hold.
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                frmViewRelatorios.rpt = rpt
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Consumidor por Vencimento"
                ' ShowDialog blocks until the viewer closes, so cmdEmitir_Click re-enables its
                ' controls only after the report is dismissed.
                frmViewRelatorios.ShowDialog()
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates the table on load when it does not exist yet, with this column layout. The column
    ''' order must match the INSERT in TempTable and the reads in lPrint.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            Dim acQry As String
            acQry = ""
            ' Every column is varchar, so VALOR holds the dot-decimal text built in TempTable and
            ' ID_BANCO holds the number as text. IF NOT EXISTS leaves an existing table unchanged
            ' even if its layout differs.
            acQry += "create table IF NOT EXISTS AUX_LANCTO_VENCTO("
            acQry += "             NM_USUARIO varchar(50), "
            acQry += "             ID_BANCO varchar(20), "
            acQry += "             NM_BANCO varchar(50), "
            acQry += "             ZONA varchar(10),"
            acQry += "             LIVRO varchar(10), "
            acQry += "             CONTA varchar(15), "
            acQry += "             NOME varchar(100), "
            acQry += "             SITUACAO varchar(20), "
            acQry += "             AGENCIA varchar(20), "
            acQry += "             CC varchar(20), "
            acQry += "             ROTA varchar(20), "
            acQry += "             MESANO  varchar(10),"
            acQry += "             VALOR varchar(20),"
            acQry += "             DIAVENC  varchar(10))"
            objExecAtualizaBancoDados.QUERY_NAME = acQry
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
