' Builds the header of the agreement grid msfConv, copies the current account's agreement lines
' into the temp_convenios table, and prints them through a Crystal report; it also restricts and
' zero-pads the zone, book and account boxes and lets a parcel row of msfParc be edited. Rows in
' temp_convenios are keyed by the machine name, so sInsereTempConvenios must have written this
' machine's rows before lPrint reads them back. lPrint builds an in-memory table from those rows,
' adds company parameters and opens frmViewRelatorios modally. Parcel editing is two steps:
' msfParc_DblClick loads a row into the edit boxes, and btnSalvarParc_Click writes it back after
' frmMotivoConvenios sets gstrSmotivo.
Imports System.Drawing.Color
Imports MetroFramework
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmConvenios
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Resets msfConv to a header-only grid of 18 columns and zeroes the total box; any data rows
    ''' are added elsewhere after this runs.
    ''' </summary>
    Private Sub MontaGridConV()
        Try

            With msfConv
                ' Clear wipes cell text and setting Rows to 1 drops every data row, so the grid
                ' keeps only the header row 0.
                .Clear()
                .Cols = 18
                .Rows = 1

                ' Width 0 hides a column while keeping its cells, so columns 0, 8, 10, 11 and 12
                ' still hold values, such as the ID, that the user does not see.
                .set_ColWidth(0, 0)
                .set_ColWidth(1, 1100)
                .set_ColWidth(2, 3800)
                .set_ColWidth(3, 800)
                .set_ColWidth(4, 1100)
                .set_ColWidth(5, 1100)
                .set_ColWidth(6, 900)
                .set_ColAlignment(6, 1)
                .set_ColAlignment(7, 1)
                .set_ColWidth(7, 3930)
                .set_ColWidth(8, 0)
                .set_ColWidth(9, 1600)
                .set_ColWidth(10, 0)
                .set_ColWidth(11, 0)
                .set_ColWidth(12, 0)
                .set_ColWidth(13, 1600)
                .set_ColWidth(14, 1600)
                .set_ColWidth(15, 1600)
                .set_ColWidth(16, 1600)
                .set_ColWidth(17, 1600)

                ' Header captions for row 0; the column index of each caption is the index that
                ' code filling this grid must use for that field.
                .set_TextMatrix(0, 0, "")
                .set_TextMatrix(0, 1, "Código")
                .set_TextMatrix(0, 2, "Descrição")
                .set_TextMatrix(0, 3, "Valor")
                .set_TextMatrix(0, 4, "Data Início")
                .set_TextMatrix(0, 5, "Data Término")
                .set_TextMatrix(0, 6, "Status")
                .set_TextMatrix(0, 7, "Referência")
                .set_TextMatrix(0, 8, "ID")
                .set_TextMatrix(0, 9, "Data Cadastro")
                .set_TextMatrix(0, 10, "Data Alteracao")
                .set_TextMatrix(0, 11, "Data Cancelado")
                .set_TextMatrix(0, 12, "Data Removido")
                .set_TextMatrix(0, 13, "Usuário Cadastro")
                .set_TextMatrix(0, 14, "Usuário Alteracão")
                .set_TextMatrix(0, 15, "Usuário Cancelado")
                .set_TextMatrix(0, 16, "Usuário Removido")
                .set_TextMatrix(0, 17, "Motivo")
            End With

            ' The "Standard" format gives thousands separators and two decimals in the current
            ' culture, so 0 shows as 0.00 or 0,00.
            txtVlrTotalTax.Text = VB6.Format(0, "Standard")

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGridConV" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Escapes text for a quoted SQL literal by doubling backslashes, single quotes and double
    ''' quotes, so it works inside both the single-quoted SELECT in lPrint and the double-quoted
    ''' INSERT values. Example: O'Hara becomes O''Hara and a\b becomes a\\b. The backslash step runs
    ''' first so that later replacements add no backslashes to be doubled again.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As String) As String
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "''"), """", """""")
    End Function

    ''' <summary>
    ''' Prints the report named by vNomeRPT. Only "rptAutorizacaoDebito" is handled, and any other
    ''' name returns without a message.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)

        Dim rs As DataTable
        Dim uf As DataTable
        Dim x As DataTable

        Dim custCol As DataColumn
        Dim ds As DataSet
        Dim sSQL As String

        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Try

            report = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            If vNomeRPT = "rptAutorizacaoDebito" Then

                ' Builds the table the report reads. Rows.Add below fills it by position, so the
                ' order of these columns must match the order of the values passed there.
                x = New DataTable()
                x.Columns.Add("NM_USUARIO", GetType(String))
                x.Columns.Add("ZONA", GetType(String))
                x.Columns.Add("LIVRO", GetType(String))
                x.Columns.Add("CONTA", GetType(String))
                x.Columns.Add("NOME", GetType(String))
                x.Columns.Add("ENDERECO", GetType(String))
                x.Columns.Add("NUMERO", GetType(String))
                x.Columns.Add("BAIRRO", GetType(String))
                x.Columns.Add("COMPLEMENTO", GetType(String))
                x.Columns.Add("CIDADE", GetType(String))
                x.Columns.Add("DISTRITO", GetType(String))
                x.Columns.Add("UF", GetType(String))
                x.Columns.Add("CEP", GetType(String))
                x.Columns.Add("QUADRA", GetType(String))
                x.Columns.Add("LOTE", GetType(String))
                x.Columns.Add("CPF", GetType(String))
                x.Columns.Add("CNPJ", GetType(String))
                x.Columns.Add("RG", GetType(String))
                x.Columns.Add("INSC", GetType(String))
                x.Columns.Add("VALOR", GetType(Double))
                x.Columns.Add("DT_INI", GetType(Date))
                x.Columns.Add("DT_FIM", GetType(Date))
                x.Columns.Add("REF", GetType(String))
                x.Columns.Add("SIT", GetType(String))
                x.Columns.Add("DT_CADASTRO", GetType(DateTime))
                x.Columns.Add("DT_ALTERACAO", GetType(DateTime))
                x.Columns.Add("DT_CANCELADO", GetType(DateTime))
                x.Columns.Add("DT_REMOVIDO", GetType(DateTime))
                x.Columns.Add("CODIGO", GetType(String))
                x.Columns.Add("DESCRICAO", GetType(String))
                ' IMAGEM carries a byte array, and the same LImagem is placed on every row.
                x.Columns.Add("IMAGEM", GetType(Byte()))

                ds = New DataSet
                sSQL = ""
                ' Reads back only the rows that sInsereTempConvenios wrote under this machine's
                ' name, so other machines sharing the table do not mix into the report.
                sSQL = "SELECT * FROM temp_convenios WHERE nm_usuario = '" & SqlTexto(My.Computer.Name) & "'"
                objAtualizaBancosDados.QUERY_NAME = sSQL
                rs = repositorioAtualizaBancoDados.Consultar(objAtualizaBancosDados)
                If rs.Rows.Count > 0 Then

                    For Each item As DataRow In rs.Rows
                        ' The source column is COMPLEMENT, matching the name used by the INSERT,
                        ' while the report column is COMPLEMENTO; values are matched by position,
                        ' not by name.
                        x.Rows.Add(item("NM_USUARIO"), item("ZONA"), item("LIVRO"), item("CONTA"), item("NOME"), item("ENDERECO"), item("NUMERO"), _
                                   item("BAIRRO"), item("COMPLEMENT"), item("CIDADE"), item("DISTRITO"), item("UF"), item("CEP"), item("QUADRA"), item("LOTE"), _
                                   item("CPF"), item("CNPJ"), item("RG"), item("INSC"), item("VALOR"), item("DT_INI"), item("DT_FIM"),
                                   item("REF"), item("SIT"), item("DT_CADASTRO"), item("DT_ALTERACAO"), item("DT_CANCELADO"), item("DT_REMOVIDO"),
                                   item("CODIGO"), item("DESCRICAO"), LImagem)
                    Next


                End If
                ds.Tables.Add(x)
                ' Crystal Reports binds dataset tables by name, so this renamed table is what the
                ' report's data source is given.
                ds.Tables(0).TableName = "REL_AUTORIZACAO_DEBITOS"
                ' With no rows for this machine, the user gets a notice and no report object or
                ' viewer is built.
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                report = New rptAutorizacaoDebito
                report.SetDataSource(ds)
                ' Company details are passed as report parameters from the sNomeEmpresa and
                ' related variables rather than through the data table.
                report.SetParameterValue("nomeempresa", sNomeEmpresa)
                report.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                report.SetParameterValue("cepempresa", sCepEmpresa)
                report.SetParameterValue("ufempresa", sUFempresa)
                report.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                report.SetParameterValue("bairroempresa", sBairroEmpresa)
                report.SetParameterValue("foneempresa", sFoneEmpresa)
                report.SetParameterValue("websiteempresa", sWebEmpresa)
                frmViewRelatorios.rpt = report


                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório Recebimento Manual"
                ' Modal, so lPrint returns only after the viewer closes.
                frmViewRelatorios.ShowDialog()
            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Inserts one agreement line into temp_convenios for this machine. The account and address
    ''' fields come from the form's text boxes and labels; the agreement fields come from the
    ''' parameters.
    ''' </summary>
    Private Sub sInsereTempConvenios(ByVal lstrImprimir As String, ByVal lstrSituacao As String, ByVal ldblValor As Double, ByVal ldteInicio As Date, ByVal ldteFinal As Date _
    , ByVal lstrReferencia As String,
    ByVal lstrCodigo As String, ByVal lstrDescricao As String, ByVal ldteCadastro As Date, ByVal ldteAlteracao As Date, ByVal ldteCancelado As Date _
        , ByVal ldteRemovido As Date, ByVal lstrUsuarioCadastro As String, ByVal lstrUsuarioAlteracao As String, ByVal lstrUsuarioCancelado As String, ByVal lstrUsuarioRemovido As String)

        Try

            ' Acts as a filter: the row is written only when the requested status equals the
            ' line's status, compared case-insensitively. Example: "ATIVO" and "ativo" insert,
            ' while "ATIVO" and "CANCELADO" skip silently.
            If UCase(lstrImprimir) = UCase(lstrSituacao) Then

                Dim strSql As String

                ' INSERT ... SET is MySQL syntax. Each value is wrapped in double quotes, which is
                ' why SqlTexto also doubles double quotes.
                strSql = "INSERT INTO temp_convenios SET "
                strSql = strSql & " nm_usuario     = """ & SqlTexto(My.Computer.Name) & """, "
                strSql = strSql & " zona           = """ & SqlTexto(txtZona.Text) & """, "
                strSql = strSql & " livro          = """ & SqlTexto(txtLivro.Text) & """, "
                strSql = strSql & " conta          = """ & SqlTexto(txtConta.Text) & """, "
                strSql = strSql & " nome           = """ & SqlTexto(lblNomeUC.Text) & """, "
                strSql = strSql & " endereco       = """ & SqlTexto(lblEndereco.Text) & """, "
                strSql = strSql & " numero         = """ & SqlTexto(lblNumero.Text) & """, "
                strSql = strSql & " bairro         = """ & SqlTexto(lblBairro.Text) & """, "
                strSql = strSql & " complement     = """ & SqlTexto(lblComplement.Text) & """, "
                strSql = strSql & " cidade         = """ & SqlTexto(lblCidade.Text) & """, "
                strSql = strSql & " distrito       = """ & SqlTexto(lblDistrito.Text) & """, "
                strSql = strSql & " uf             = """ & SqlTexto(lblUf.Text) & """, "
                strSql = strSql & " cep            = """ & SqlTexto(lblCep.Text) & """, "
                strSql = strSql & " cpf            = """ & SqlTexto(lblCpf.Text) & ""","
                strSql = strSql & " cnpj           = """ & SqlTexto(lblCnj.Text) & ""","
                strSql = strSql & " rg             = """ & SqlTexto(lblRg.Text) & """, "
                strSql = strSql & " insc           = """ & SqlTexto(lblIe.Text) & """, "
                ' The Double becomes a string in the current culture and its decimal comma is then
                ' turned into a point. Example: 1234,5 under a comma culture becomes "1234.5".
                ' Plain Double-to-string has no thousands separator, so only the decimal mark is
                ' affected.
                strSql = strSql & " valor          = """ & Replace(ldblValor, ",", ".") & """, "
                ' Dates are sent as year-month-day with zero padding, such as yyyy-03-05 for the
                ' fifth of March. Only the date part is kept, even for the DateTime audit columns
                ' that lPrint reads.
                strSql = strSql & " dt_ini         = """ & VB6.Format(ldteInicio, "yyyy-MM-dd") & """, "
                strSql = strSql & " dt_fim         = """ & VB6.Format(ldteFinal, "yyyy-MM-dd") & """, "
                strSql = strSql & " ref            = """ & SqlTexto(lstrReferencia) & """, "
                strSql = strSql & " sit            = """ & SqlTexto(lstrSituacao) & """, "
                strSql = strSql & " codigo         = """ & SqlTexto(lstrCodigo) & """, "
                strSql = strSql & " descricao      = """ & SqlTexto(lstrDescricao) & """, "
                strSql = strSql & " usuario_cadastro            = """ & SqlTexto(lstrUsuarioCadastro) & """, "
                strSql = strSql & " usuario_alteracao            = """ & SqlTexto(lstrUsuarioAlteracao) & """, "
                strSql = strSql & " usuario_cancelado         = """ & SqlTexto(lstrUsuarioCancelado) & """, "
                strSql = strSql & " usuario_removido      = """ & SqlTexto(lstrUsuarioRemovido) & """, "
                strSql = strSql & " dt_cadastro    = """ & VB6.Format(ldteCadastro, "yyyy-MM-dd") & """, "
                strSql = strSql & " dt_alteracao   = """ & VB6.Format(ldteAlteracao, "yyyy-MM-dd") & """, "
                strSql = strSql & " dt_cancelado   = """ & VB6.Format(ldteCancelado, "yyyy-MM-dd") & """, "
                strSql = strSql & " dt_removido    = """ & VB6.Format(ldteRemovido, "yyyy-MM-dd") & """; "


                objExecAtualizaBancosDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancosDados)

                ' Set only after Execute returns without an exception. It is never reset here, so
                ' a caller that needs a fresh answer must clear it before the batch of calls.
                lblnGravou = True

            End If

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sInsereTempConvenios" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Selects the whole text on entry, so the first keystroke replaces the old value instead of
    ''' appending to it.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try

            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(txtZona.Text)
            End With

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Lets through only backspace (8) and the digits 0–9 (48–57). Any other key is changed to
    ''' character 0 and marked Handled, so it never reaches the box. Example: 'a' (97) is dropped,
    ''' while '5' (53) passes.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If Not ((KeyAscii = 8)) And (KeyAscii < 48 Or KeyAscii > 57) Then KeyAscii = 0
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Pads the zone to three digits on leaving, so "7" becomes "007". A value already longer than
    ''' three digits is not cut.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try

            With txtZona
                .Text = VB6.Format(.Text, "000")
            End With

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Same select-all-on-entry behaviour as the zone box.
    ''' </summary>
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try

            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(txtLivro.Text)
            End With

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Same digits-and-backspace filter as the zone box.
    ''' </summary>
    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress

        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If Not ((KeyAscii = 8)) And (KeyAscii < 48 Or KeyAscii > 57) Then KeyAscii = 0
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Pads the book to two digits, so "3" becomes "03".
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try

            With txtLivro
                .Text = VB6.Format(.Text, "00")
            End With

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Same select-all-on-entry behaviour as the zone box.
    ''' </summary>
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try

            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(txtConta.Text)
            End With

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Same digits-and-backspace filter as the zone box.
    ''' </summary>
    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If Not ((KeyAscii = 8)) And (KeyAscii < 48 Or KeyAscii > 57) Then KeyAscii = 0
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Saves the parcel edit loaded by msfParc_DblClick. A filled txtNP is the sign that a row was
    ''' loaded, so with it empty a click does nothing.
    ''' </summary>
    Private Sub btnSalvarParc_Click(sender As Object, e As EventArgs) Handles btnSalvarParc.Click

            If txtNP.Text <> "" Then

                ' Modal; frmMotivoConvenios leaves its result in the shared gstrSmotivo, which is
                ' read right after it closes.
                frmMotivoConvenios.ShowDialog()
                ' "Abortar" means the user cancelled the reason prompt, so the grid is left as it
                ' was and only the edit boxes are cleared.
                If gstrSmotivo = "Abortar" Then
                    Me.msfParc.Refresh()
                    txtDC.Text = ""
                    txtDR.Text = ""
                    txtR.Text = ""
                    txtValorParc.Text = ""
                    txtP.Text = ""
                    txtAMF.Text = ""
                    txtNP.Text = ""
                Else
                    ' Writes the edited value to column 4 of the selected row. Columns 10 to 12
                    ' record today's date as dd/MM/yyyy, the logged-in user's name and the reason
                    ' just entered. The change stays in the grid only; nothing here writes it to
                    ' the database.
                    msfParc.set_TextMatrix(msfParc.RowSel, 4, txtValorParc.Text)
                    msfParc.set_TextMatrix(msfParc.RowSel, 10, Format(Date.Now, "dd/MM/yyyy"))
                    msfParc.set_TextMatrix(msfParc.RowSel, 11, vUsuario.NOME)
                    msfParc.set_TextMatrix(msfParc.RowSel, 12, gstrSmotivo)

                    Me.msfParc.Refresh()
                    ' Clearing txtNP also disables the next save until another row is
                    ' double-clicked.
                    txtDC.Text = ""
                    txtDR.Text = ""
                    txtR.Text = ""
                    txtValorParc.Text = ""
                    txtP.Text = ""
                    txtAMF.Text = ""
                    txtNP.Text = ""

                End If

            End If

    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click

    End Sub

    Private Sub msfDiv_Enter(sender As Object, e As EventArgs) Handles msfDiv.Enter

    End Sub

    ''' <summary>
    ''' Pads the account to six digits, so "42" becomes "000042".
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try

            With txtConta
                .Text = VB6.Format(.Text, "000000")
            End With

        Catch e As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' SelectedIndex is zero-based, so 3 is the fourth tab. On that tab the insert, change, delete
    ''' and cancel buttons and the selection frame are hidden; every other tab shows them again.
    ''' </summary>
    Private Sub sstConvDivTaxas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles sstConvDivTaxas.SelectedIndexChanged

        If sstConvDivTaxas.SelectedIndex = 3 Then
            cmdIns.Visible = False
            cmdAlt.Visible = False
            cmdDel.Visible = False
            cmdCancela.Visible = False
            fmeSelecao.Visible = False
        Else
            cmdIns.Visible = True
            cmdAlt.Visible = True
            cmdDel.Visible = True
            cmdCancela.Visible = True
            fmeSelecao.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Copies columns 1 to 7 of the selected parcel row into the edit boxes for
    ''' btnSalvarParc_Click. RowSel &gt; 0 skips the header row, and Rows &gt; 1 makes sure at least
    ''' one data row exists.
    ''' </summary>
    Private Sub msfParc_DblClick(sender As Object, e As EventArgs) Handles msfParc.DblClick
        With msfParc
            If .RowSel > 0 Then
                If .Rows > 1 Then
                    txtDC.Text = .get_TextMatrix(.RowSel, 1) 'DATA CAD
                    txtDR.Text = .get_TextMatrix(.RowSel, 2)  'DATA REF
                    txtR.Text = .get_TextMatrix(.RowSel, 3)  'REFERENCIA
                    txtValorParc.Text = .get_TextMatrix(.RowSel, 4)  'VALOR
                    txtP.Text = .get_TextMatrix(.RowSel, 5)  'PARCELA
                    txtAMF.Text = .get_TextMatrix(.RowSel, 6)  'AMF
                    ' Filling txtNP here is what lets btnSalvarParc_Click act on the row.
                    txtNP.Text = .get_TextMatrix(.RowSel, 7)  'CP
                End If
            End If
        End With
    End Sub

End Class
