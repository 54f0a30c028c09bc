' Lets the user pick a deposit bank, a paid-invoice filter and a date range, then builds and shows
' a Crystal Reports document of paid invoices. On load it fills the bank combo from the bancos
' table, keeping each bank's id as item data. It fills the filter combo with two or four options
' depending on gstrEmpresa_Sigla. Generating reads the selected bank's name and id, the filter
' text and the dates, fetches rows through repositorioNf, adds the company logo as a column and
' opens the result in frmViewRelatorios. Closing the form checks for overdue unpaid invoices and,
' if any exist, opens and closes frmReaviso in automatic mode.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel
Imports System.Data
Imports System.Windows.Forms

Friend Class frmRelFaturasPagas
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Id of the selected bank, read from the combo's item data; refreshed on load and whenever the
    ''' bank selection changes.
    ''' </summary>
    Private intBancoId As String

    Private dt As DataTable
    Private dt2 As DataTable
    Private dt3 As DataTable
    Private dt4 As DataTable

    ''' <summary>
    ''' Form-level entity and repository pair used by the Closing query; sCarregaBanco declares its
    ''' own local pair with the same names.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    Private Sub frmRelFaturasPagas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' Banks must be loaded before index 0 is selected; if sCarregaBanco fails and leaves
            ' the combo empty, the selection throws, the catch below runs and cmdGerar stays
            ' disabled.
            sCarregaBanco()

            cbxBanco.SelectedIndex = 0

            ' Assigning the DataSource already selects the first item; setting index 0 keeps the
            ' first filter selected either way.
            sCarregaFatura()
            cbxFaturas.SelectedIndex = 0

            intBancoId = GetItemData(cbxBanco, cbxBanco.SelectedIndex)

            Application.DoEvents() 'Coloquei essa instrução para pode mostrar ao usuário os dados atualizados da ComboBox

            cmdGerar.Enabled = True


        Catch excErro As Exception

            ' Inside this Catch, Err.Description carries the message of the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelFaturasPagas_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cbxBanco_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbxBanco.SelectedIndexChanged

        Try

            Dim sBanco_Codigo As String
            Dim sBanco_Nome As String

            intBancoId = GetItemData(cbxBanco, cbxBanco.SelectedIndex)

            ' Item text has the form "code - name" built in sCarregaBanco, so for "237 - NOME" the
            ' code is "237" and the name starts at position 6; this assumes a three-character
            ' code, as in the "000" default.
            sBanco_Codigo = Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3)
            sBanco_Nome = Trim(Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 6))

        Catch excErro As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbxBanco_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Try

            Me.Close()

        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & excErro.Message & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdGerar_Click(sender As Object, e As EventArgs) Handles cmdGerar.Click
        Try

            lPrint()

        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & excErro.Message & " - Rotina: cmdGerar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub frmRelFaturasPagas_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try

            ' Enter arrives as character 13 and is passed to TabEnter.
            Dim KeyAscii As Integer = Asc(e.KeyChar)
            If KeyAscii = 13 Then
                TabEnter(KeyAscii, e)
            End If
            ' e.Handled is set only when KeyAscii ends up 0, which suppresses the key.
            If KeyAscii = 0 Then
                e.Handled = True
            End If

        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & excErro.Message & " - Rotina: frmRelFaturasPagas_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub frmRelFaturasPagas_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try


        Catch excErro As Exception
            MessageBox.Show("Ocorreu o erro: " & excErro.Message & vbNewLine & "Rotina: frmRelFaturasPagas_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Runs before the form closes; any error shows a message and sets e.Cancel, so the form stays
    ''' open.
    ''' </summary>
    Private Sub frmRelFaturasPagas_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Dim strSql As String = String.Empty

        Try
            Cursor.Current = Cursors.WaitCursor


            ' Selects invoices that are at least one day past due, have an empty flgst and have no
            ' real payment date (a zero date, a placeholder date or null).
            strSql += " SELECT nf.numnf, nf.mesano, "
            strSql += "        CONCAT(nf.zona, '  ', nf.livro, '  ', nf.conta) AS identificador, "
            strSql += "        nf.cons_id, nf.unid_id "
            strSql += " FROM nf "
            strSql += " LEFT JOIN concorte ON concorte.numnf = nf.numnf AND concorte.mesano = nf.mesano "
            strSql += " LEFT JOIN uc_faturamento ON uc_faturamento.id = nf.unid_id AND uc_faturamento.cons_id = nf.cons_id "
            strSql += " WHERE nf.datavenc <= DATE_SUB(NOW(), INTERVAL 1 DAY) "
            strSql += "   AND nf.flgst = '' "
            strSql += "   AND (nf.datapag = '0000-00-00' OR nf.datapag = '1900-01-01' OR nf.datapag IS NULL) "
            ' The IS NOT NULL test makes the uc_faturamento LEFT JOIN behave as an inner join; a
            ' null situacao counts as 'I' and is excluded like 'D'.
            strSql += "   AND uc_faturamento.id IS NOT NULL "
            strSql += "   AND COALESCE(uc_faturamento.situacao, 'I') NOT IN ('D', 'I');"

            objAtualizaBancoDados.QUERY_NAME = strSql
            Dim dados As DataTable = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If Not dados Is Nothing AndAlso dados.Rows.Count > 0 Then

                ' sExecutaAutomatico is set before Show so it is in effect when frmReaviso starts;
                ' frmPrincipal is its owner, and the form is closed right after showing.
                Using frm As New frmReaviso
                    frm.sExecutaAutomatico = True
                    frm.Show(frmPrincipal)
                    frm.Close()

                End Using


            End If
        Catch excErro As Exception
            MessageBox.Show("Ocorreu o erro: " & excErro.Message & vbNewLine & "Rotina: frmRelFaturasPagas_Closing", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            e.Cancel = True

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub sCarregaBanco()

        Dim sBanco_Codigo As String
        Dim sBanco_Nome As String
        Dim sBanco_ID As Integer

        ' Only banks whose tpmovto is 'D' are offered.
        Dim strSql As String = "SELECT * FROM `bancos` WHERE `tpmovto` = 'D'"
        Dim dados As DataTable

        Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

        Try
            objAtualizaBancoDados.QUERY_NAME = strSql
            dados = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            cbxBanco.Items.Clear()

            ' If dados is Nothing, reading Rows throws and the catch below leaves the combo
            ' cleared.
            If dados.Rows.Count > 0 Then
                For Each row As DataRow In dados.Rows

                    ' Null columns fall back to code "000", name "indefinido" and id 0, so every
                    ' item keeps the "code - name" shape parsed elsewhere.
                    sBanco_Codigo = If(IsDBNull(row.Item("nrbco")), "000", row.Item("nrbco").ToString.Trim())
                    sBanco_Nome = If(IsDBNull(row.Item("nmbco")), "indefinido", row.Item("nmbco").ToString.Trim())
                    sBanco_ID = If(IsDBNull(row.Item("ban_id")), 0, Convert.ToInt32(row.Item("ban_id")))

                    'Preenche o Combo Box
                    cbxBanco.Items.Add(String.Format("{0} - {1}", sBanco_Codigo, sBanco_Nome))
                    'Guarda o ID do banco na propriedade ITEMDATA para ser usado na pesquisa
                    SetItemData(cbxBanco, cbxBanco.Items.Count - 1, sBanco_ID)

                Next

            Else
                ' An empty result still gets one placeholder item with id 0, so selecting index 0
                ' on load succeeds.
                cbxBanco.Items.Add("000 - indefinido")
                SetItemData(cbxBanco, 0, 0)

            End If


        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & excErro.Message & " - Rotina: sCarregaBanco", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub sCarregaFatura()
        Try

            Dim listDatasource As String()

            ' Three company codes get the two extra filters; lPrint repeats the same check before
            ' running those reports.
            If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "PRIBENIA" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                listDatasource = New String() {"Pagas", "Pagas com Devolução/Cobrança", "Pagas por Pix", "Pagas por Código de Barras"}
            Else
                listDatasource = New String() {"Pagas", "Pagas com Devolução/Cobrança"}
            End If

            ' The DataSource is cleared first because Items.Clear throws while a DataSource is
            ' bound.
            cbxFaturas.DataSource = Nothing
            cbxFaturas.Items.Clear()

            cbxFaturas.DataSource = listDatasource

        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lPrint()

        Dim logotipo As Byte()
        Dim Banco_Nome As String
        Dim Filtro_Nome As String
        Dim dtRelatorio As DataTable

        Dim ds As New DataSet
        Dim rpt As New ReportDocument
        Dim objEmpresa As New entidadeEmpresa
        Dim repositorioEmpresa As New repositorioEmpresa
        Dim objNf As New entidadeNf
        Dim repositorioNf = New repositorioNf

        Try

            ' Same "code - name" parsing as the bank change handler; the name goes to BANIDENT and
            ' the item-data id to BANARREC.
            Banco_Nome = Trim(Mid(GetItemString(cbxBanco, cbxBanco.SelectedIndex), 6))
            Filtro_Nome = cbxFaturas.SelectedItem.ToString()

            Dim dadosEmpresa = repositorioEmpresa.Select(objEmpresa)

            ' Every company row overwrites logotipo, so the last row's logo wins; with no rows it
            ' stays Nothing.
            If dadosEmpresa.Count > 0 Then
                For Each Row As entidadeEmpresa In dadosEmpresa
                    logotipo = Row.LOGOTIPO
                Next
            End If

            objNf.BANIDENT = Banco_Nome
            objNf.BANARREC = GetItemData(cbxBanco, cbxBanco.SelectedIndex)
            ' Fixed status "P" plus the inclusive range taken from the two date pickers.
            objNf.FLGST = "P"
            objNf.DATAINICIAL = Convert.ToDateTime(dtpDataInicio.Value)
            objNf.DATAFINAL = Convert.ToDateTime(dtpDataFim.Value)

            ' Matches on the displayed text, so these literals must equal the strings set in
            ' sCarregaFatura.
            Select Case Filtro_Nome
                Case "Pagas"
                    dtRelatorio = repositorioNf.SelectOthersTables_13(objNf)
                Case "Pagas com Devolução/Cobrança"
                    dtRelatorio = repositorioNf.SelectOthersTables_14(objNf)
                Case "Pagas por Pix"
                    'Se a empresa for a PRITAVEX, deverá puxar o relatório novo
                    If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "PRIBENIA" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                        dtRelatorio = repositorioNf.SelectOthersTables_17(objNf)
                    Else
                        MessageBox.Show("Este filtro só está disponível para a empresa PRITAVEX.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Case "Pagas por Código de Barras"
                    'Se a empresa for a PRITAVEX, deverá puxar o relatório novo
                    If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "PRIBENIA" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                        dtRelatorio = repositorioNf.SelectOthersTables_18(objNf)
                    Else
                        MessageBox.Show("Este filtro só está disponível para a empresa PRITAVEX.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Case Else
                    MessageBox.Show("Tipo de fatura inválido.", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
            End Select

            ' An empty or missing result ends here with a notice and opens no report.
            If dtRelatorio Is Nothing OrElse dtRelatorio.Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' ToTable(True) keeps only distinct rows across all columns, removing duplicates
            ' returned by the query.
            Dim objView = New DataView(dtRelatorio)
            dtRelatorio = objView.ToTable(True)

            ' Adding a column with a DefaultValue fills that value into rows already in the table,
            ' so every row carries the same logo bytes.
            Dim dcBytes As New DataColumn("IMAGE", GetType(Byte()))
            dcBytes.DefaultValue = logotipo

            dtRelatorio.Columns.Add(dcBytes)


            ds.Tables.Add(dtRelatorio)
            ' Crystal Reports binds dataset tables to report tables by name, so the table is
            ' renamed before SetDataSource.
            ds.Tables(0).TableName = "REL_FATURAS_PAGAS"

            rpt = New rptFaturasPagas
            rpt.SetDataSource(ds)

            ' The viewer form's default instance receives the report; ShowDialog blocks until the
            ' viewer is closed.
            frmViewRelatorios.rpt = rpt

            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatórios de Faturas Pagas"
            frmViewRelatorios.ShowDialog()

        Catch excErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & excErro.Message & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

End Class
