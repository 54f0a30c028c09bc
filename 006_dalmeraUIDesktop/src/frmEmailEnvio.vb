' Lets the user look up the e-mail invoice dispatch records of one consumer unit, list them in
' lstMail, and print a report for the invoices the user checks. A unit is identified by zone, book
' and account, and a search can be narrowed to a month and year. A search builds SQL over
' envio_email_faturas joined to uc_faturamento and consum, runs it through the shared
' objABD/repABD pair and fills six list columns. Printing collects the invoice numbers of the
' checked rows and runs a second query with the same zone, book and account filters plus an IN
' list of those numbers. Company data is loaded into form fields in cmdImprimir_Click before
' lPrint reads them as report parameters, and every typed value placed into SQL first passes
' through sSomenteDigitos.
Imports System.Data.OleDb
Imports MailKit
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Public Class frmEmailEnvio
    Dim dt, dt1, dt2, dt3, dt4 As DataTable
    ''' <summary>
    ''' Query entity and repository shared by sCarregaListView and lPrint: each sets
    ''' objABD.QUERY_NAME to its SQL text and then calls repABD.Consultar to get a DataTable back.
    ''' </summary>
    Dim objABD As New entidadeAtualizaBancoDados
     Dim repABD As New BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecABD As New entidadeAtualizaBancoDados
    Dim repExecABD As New BLL.Repositorio.repositorioAtualizaBancoDados
    Dim bListaCarregada As Boolean

    Dim istrTabela As String
    Dim istrGrupo As String
    Dim sCaminhoAnexo As String

    ''' <summary>
    ''' Company logo and address fields, passed to sDadosEmpresa in cmdImprimir_Click and read by
    ''' lPrint as Crystal report parameters, so they hold data only after a print has been
    ''' requested.
    ''' </summary>
    Dim LImagem() As Byte
    Dim sNomeEmpresa As String, sEnderecoEmpresa As String, sCepEmpresa As String
    Dim sCidadeEmpresa As String, sUFempresa As String, sBairroEmpresa As String
    Dim sFoneEmpresa As String, sWebEmpresa As String
    Dim bValidacao As Boolean

    Dim sTratamentoErro(30) As String
    Dim sErroEnvio As Boolean
    Dim ifrmimpFaturas As frmImpFaturas

    ''' <summary>
    ''' Starts the month/year box with the configured billing period, read with an empty default,
    ''' then normalises it with FormataData mode 1, the same call txtMesAno_Leave makes.
    ''' </summary>
    Private Sub frmEmailEnvio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            '-----------------------------------------------------------------------
            txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            txtMesAno.Text = FormataData(txtMesAno, 1)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmFaturaporEmail_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdfechar_Click(sender As Object, e As EventArgs) Handles cmdfechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Selects the whole text on entry so the first keystroke replaces the old value; the other
    ''' _Enter handlers do the same for their boxes.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only digit keys and Backspace in the zone box; the same filter is used for the book
    ''' and account boxes.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' ASCII 8 is Backspace and is let through so the user can still erase; 48 to 57 are
            ' the characters 0 to 9.
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            ' A rejected key is turned into Chr(0) and marked Handled, so the box never receives
            ' it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                ' Pads the zone to three digits on leaving, so 7 becomes 007, giving the same
                ' width for every search.
                .Text = VB6.Format(.Text, "000")
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-only filter as txtZona_KeyPress, applied to the book box.
    ''' </summary>
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A search only runs inside sCarregaListView when its own field check passes; otherwise the
    ''' list is left unchanged and no message appears.
    ''' </summary>
    Private Sub cmdbuscar_Click(sender As Object, e As EventArgs) Handles cmdbuscar.Click
        sCarregaListView()
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                ' Pads the book to two digits, so 5 becomes 05.
                .Text = VB6.Format(.Text, "00")
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Normalises the month/year text when focus leaves the box; an empty box shows a message and
    ''' takes focus back instead.
    ''' </summary>
    Private Sub txtMesAno_Leave(sender As Object, e As EventArgs) Handles txtMesAno.Leave
        Try

            If Trim(txtMesAno.Text) <> "" Then
                txtMesAno.Text = FormataData(txtMesAno, 1)
                Dim dataeMyBase As Date = System.DateTime.FromOADate(CDate("01/" & txtMesAno.Text).ToOADate - 1)
                dataeMyBase = System.DateTime.FromOADate(CDate("01/" & VB6.Format(dataeMyBase, "MM/YYYY")).ToOADate - 1)
            Else
                MessageBox.Show("Mês e Ano inválido!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMesAno.Focus()
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtMesAno_Enter(sender As Object, e As EventArgs) Handles txtMesAno.Enter
        Try
            With txtMesAno
                .SelectionStart = 0
                .SelectionLength = Len(txtMesAno.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the invoice numbers of all checked rows into a comma list and sends it to lPrint;
    ''' nothing is printed when the list is empty or no row is checked.
    ''' </summary>
    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        Dim iCont As Short
        Dim strNotas As String = ""
        Me.Cursor = Cursors.WaitCursor
        If lstMail.Items.Count = 0 Then
            MessageBox.Show("Clique em Buscar para selecionar as faturas", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            For iCont = 0 To lstMail.Items.Count - 1
                If lstMail.Items(iCont).Checked = True Then
                    ' SubItems(3) is the Fatura column, because index 0 is the ZLC item text and
                    ' then come Nome, Data de Envio and Fatura, in the order sCarregaListView adds
                    ' them.
                    strNotas = strNotas & lstMail.Items(iCont).SubItems.Item(3).Text & ","
                End If
            Next iCont

            If strNotas <> "" Then

                ' Drops the trailing comma the loop leaves, so rows with invoices 101 and 205 give
                ' 101,205 for the SQL IN list.
                strNotas = strNotas.Substring(0, strNotas.Length - 1)

                ' Company data has to be loaded here, before lPrint, because lPrint passes these
                ' same form fields to the report as parameters.
                sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

                Me.Cursor = Cursors.WaitCursor
                lPrint("rptRelEnvioE", strNotas)
            Else
                MessageBox.Show("Selecione ao menos uma Fatura a ser impressa", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enables the date group only while the date filter box is checked.
    ''' </summary>
    Private Sub chkdata_CheckedChanged(sender As Object, e As EventArgs)
        Try
            If chkdata.Checked = True Then
                gpbData.Enabled = True
            Else
                gpbData.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: chkref_CheckedChanged" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-only filter as txtZona_KeyPress, applied to the account box.
    ''' </summary>
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Pads the account to six digits, so 42 becomes 000042.
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the dispatch query for the typed zone, book and account and rebuilds lstMail from the
    ''' result, updating the progress bar row by row.
    ''' </summary>
    Private Sub sCarregaListView()

        Dim cabecalho As ColumnHeader
        Dim strSQL As String
        Dim strZona As String, strLivro As String, strConta As String, strZlc As String
        Dim strNome As String, strData As String, strNumnf As String, strEmail As String
        Dim strEnvio As String


        Try
            ' The search runs only when all three unit fields are filled or the date filter is
            ' checked; otherwise the method does nothing.
            If ((Trim(txtZona.Text) <> "") And (Trim(txtLivro.Text) <> "") And (Trim(txtConta.Text) <> "")) Or chkdata.Checked = True Then
                strSQL = " SELECT c.nome, a.Zona, a.livro, a.conta, a.dataenvio, a.numnf, a.envioemail, a.email"
                strSQL = strSQL & " FROM envio_email_faturas A INNER JOIN uc_faturamento B on (a.zona = b.zona AND a.livro = b.livro AND a.conta = b.conta) "
                strSQL = strSQL & " INNER JOIN consum C on(c.consreg = b.cons_id)"
                ' Zone, book and account are always part of the filter, stripped to digits by
                ' sSomenteDigitos before being placed inside the quoted literals.
                strSQL = strSQL & "WHERE 1 = 1  AND a.ZONA  = '" & sSomenteDigitos(txtZona.Text) & "' AND a.LIVRO = '" & sSomenteDigitos(txtLivro.Text) & "' AND a.CONTA = '" & sSomenteDigitos(txtConta.Text) & "'"
                If chkdata.Checked Then

                    ' The send date converted to text starts with a four-digit year, a dash and
                    ' the month, so characters 6 to 7 give the month and 1 to 4 the year; joined
                    ' as MM/YYYY they are compared with the box, from which only digits and the
                    ' slash are kept.
                    strSQL = strSQL & " AND CONCAT(SUBSTRING(CONVERT( a.dataenvio, CHAR),6,2),'/', SUBSTRING(CONVERT( a.dataenvio, CHAR),1,4)) = '" & sSomenteDigitos(txtMesAno.Text, "/") & "'"

                End If

                objABD.QUERY_NAME = strSQL

                dt = repABD.Consultar(objABD)

                lstMail.Items.Clear()

                lstMail.Columns.Clear()
                ' After the clear the count is zero, so the six columns are rebuilt on every
                ' search, in the order cmdImprimir_Click relies on.
                If lstMail.Columns.Count <= 1 Then
                    cabecalho = lstMail.Columns.Add("", "ZLC", CInt(VB6.TwipsToPixelsX(1900)))
                    cabecalho = lstMail.Columns.Add("", "Nome", CInt(VB6.TwipsToPixelsX(3000)))
                    cabecalho = lstMail.Columns.Add("", "Data de Envio", CInt(VB6.TwipsToPixelsX(2000)))
                    cabecalho = lstMail.Columns.Add("", "Fatura", CInt(VB6.TwipsToPixelsX(1200)))
                    cabecalho = lstMail.Columns.Add("", "Enviado", CInt(VB6.TwipsToPixelsX(800)))
                    cabecalho = lstMail.Columns.Add("", "Email", CInt(VB6.TwipsToPixelsX(3500)))

                End If


                If dt.Rows.Count > 0 Then
                    ' The progress bar is started with the row count as its total, advanced by one
                    ' per row inside the loop, and reset with zeros once loading ends.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "...carregando as informações na lista")

                    For Each rowx As DataRow In dt.Rows

                        ' Null columns become 0 for the key parts and an empty string for the text
                        ' fields, so a row is never skipped because of a null.
                        strZona = IIf(IsDBNull(rowx.Item("Zona")) = True, "0", rowx.Item("Zona"))
                        strLivro = IIf(IsDBNull(rowx.Item("livro")) = True, "0", rowx.Item("livro"))
                        strConta = IIf(IsDBNull(rowx.Item("conta")) = True, "0", rowx.Item("conta"))
                        strNome = IIf(IsDBNull(rowx.Item("nome")) = True, "", rowx.Item("nome"))
                        strData = IIf(IsDBNull(rowx.Item("dataenvio")) = True, "", rowx.Item("dataenvio"))

                        strNumnf = IIf(IsDBNull(rowx.Item("numnf")) = True, "", rowx.Item("numnf"))
                        strEmail = IIf(IsDBNull(rowx.Item("email")) = True, "", rowx.Item("email"))
                        strEnvio = IIf(IsDBNull(rowx.Item("envioemail")) = True, "", rowx.Item("envioemail"))

                        ' Only the exact text False shows as NÂO; True, and a null send flag
                        ' turned into an empty string, both show as SIM.
                        If strEnvio = "False" Then
                            strEnvio = "NÂO"
                        Else
                            strEnvio = "SIM"
                        End If

                        ' The list item text joins the three keys with dots, so zone 001, book 02
                        ' and account 000042 show as 001.02.000042.
                        strZlc = strZona & "." & strLivro & "." & strConta

                        With lstMail
                            .Items.Add(strZlc)

                            .Items(.Items.Count - 1).SubItems.Add(strNome)
                            .Items(.Items.Count - 1).SubItems.Add(strData)
                            .Items(.Items.Count - 1).SubItems.Add(strNumnf)
                            .Items(.Items.Count - 1).SubItems.Add(strEnvio)
                            .Items(.Items.Count - 1).SubItems.Add(strEmail)

                        End With

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "...carregando as informações na lista")

                    Next rowx
                Else
                    MsgBox("Não existe registro para a seleção", vbInformation, "Aviso")

                End If


                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, 0, "...carregando as informações na lista")

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Builds and shows the e-mail dispatch report; only the report name rptRelEnvioE is handled,
    ''' and any other name leaves the method without showing anything.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String, ByVal sNotas As String)

        Dim dtRelEnvioE As DataTable
        Dim objEmpresa As New ENTIDADE.entidadeEmpresa
        Dim repEmpresa As New BLL.Repositorio.repositorioEmpresa
        Dim dtsRelEnvioE As DataSet
        Dim strSQLV As String
        Dim utsRelEnvioE As DataTable

        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Try

            If vNomeRPT = "rptRelEnvioE" Then

                utsRelEnvioE = New DataTable
                utsRelEnvioE.Columns.Add("NOME", GetType(String))
                utsRelEnvioE.Columns.Add("DATAENVIO", GetType(String))
                utsRelEnvioE.Columns.Add("FATURA", GetType(String))
                utsRelEnvioE.Columns.Add("EMAIL", GetType(String))
                utsRelEnvioE.Columns.Add("ENVIO", GetType(Integer))

                dtsRelEnvioE = New DataSet

                strSQLV = " SELECT c.nome , a.dataenvio, CONVERT(a.numnf ,CHAR) as FATURA,CONVERT( a.envioemail , CHAR) as ENVIO, a.email , a.zona , a.livro , a.conta "
                strSQLV = strSQLV & " FROM envio_email_faturas A INNER JOIN uc_faturamento B on (a.zona = b.zona AND a.livro = b.livro AND a.conta = b.conta) "
                strSQLV = strSQLV & " INNER JOIN consum C on(c.consreg = b.cons_id)"
                ' The filter repeats the one used by sCarregaListView, so it reads the current
                ' text boxes rather than the values that were in them when the list was loaded.
                strSQLV = strSQLV & "WHERE 1 = 1  AND a.ZONA  = '" & sSomenteDigitos(txtZona.Text) & "' AND a.LIVRO = '" & sSomenteDigitos(txtLivro.Text) & "' AND a.CONTA = '" & sSomenteDigitos(txtConta.Text) & "'"
                ' The invoice list from cmdImprimir_Click is reduced to digits and commas before
                ' going into the IN clause, so 101,205 stays 101,205.
                strSQLV = strSQLV & " AND A.NUMNF IN ( " & sSomenteDigitos(sNotas, ",") & " )"

                objABD.QUERY_NAME = strSQLV
                dtRelEnvioE = repABD.Consultar(objABD)

                If dtRelEnvioE.Rows.Count > 0 Then

                    For Each rowx As DataRow In dtRelEnvioE.Rows
                        utsRelEnvioE.Rows.Add(rowx.Item("FATURA"), rowx.Item("NOME"), rowx.Item("DATAENVIO"), rowx.Item("EMAIL"), rowx.Item("ENVIO"))
                    Next
                End If

                ' The query result itself is the report's data source, and the table is renamed
                ' REL_ENVIO_E for the report to bind to.
                dtsRelEnvioE.Tables.Add(dtRelEnvioE)
                dtsRelEnvioE.Tables.Item(0).TableName = "REL_ENVIO_E"

                ' Nothing converts to 0 for an integer comparison, so this branch is taken when
                ' the query returned no rows.
                If dtsRelEnvioE.Tables(0).Rows.Count = Nothing Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    report = New rptRelEnvioE
                    'Utilizando o dataSet direto (sem usar o arquivo .xsd)
                    report.SetDataSource(dtsRelEnvioE)

                    report.SetParameterValue("nomeempresa", sNomeEmpresa)
                    report.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                    report.SetParameterValue("cepempresa", sCepEmpresa)
                    report.SetParameterValue("ufempresa", sUFempresa)
                    report.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                    report.SetParameterValue("bairroempresa", sBairroEmpresa)
                    report.SetParameterValue("foneempresa", sFoneEmpresa)
                    report.SetParameterValue("websiteempresa", sWebEmpresa)

                    ' ShowDialog blocks until the viewer closes, so the Finally block closes and
                    ' disposes the report only after the user has finished with it.
                    frmViewRelatorios.rpt = report
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório"
                    frmViewRelatorios.ShowDialog()
                    frmViewRelatorios.WindowState = FormWindowState.Maximized
                    Me.Cursor = Cursors.Default
                End If
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' report stays Nothing when no report was created, for example on an empty result or
            ' another report name, hence the check before closing it.
            If report IsNot Nothing Then
                report.Close()
                report.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Form-wide key handling: Enter goes through TabEnter and Esc closes the form.
    ''' </summary>
    Private Sub frmEmailEnvio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case 13
                    TabEnter(KeyAscii, eventArgs)
                Case 27 'ESC
                    Me.Close()
            End Select

            ' The key is suppressed only if KeyAscii is 0 at this point; Enter and Esc keys
            ' otherwise reach the focused control with their original value.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Mantém apenas os dígitos e os caracteres permitidos, para uso seguro na consulta
    Private Function sSomenteDigitos(ByVal sValor As String, Optional ByVal sPermitidos As String = "") As String
        Dim sRetorno As String = ""
        ' A Nothing input gives an empty string instead of an exception.
        If sValor Is Nothing Then Return sRetorno
        For Each cCaractere As Char In sValor
            ' Keeps each digit and each character listed in sPermitidos, dropping everything else,
            ' so 12a3 becomes 123 and, with a comma allowed, 1,2x becomes 1,2.
            If Char.IsDigit(cCaractere) OrElse sPermitidos.IndexOf(cCaractere) >= 0 Then
                sRetorno &= cCaractere
            End If
        Next
        Return sRetorno
    End Function

End Class
