' Lets a user search late-payment fine and interest records (multajuros) by month-year, with
' optional zone, book and account filters, then mark the selected record as exempt or as to be
' charged again and save that choice. A search rebuilds the grid from a join with uc_faturamento
' and keeps each record's codigo in a hidden first column. Selecting a row re-reads that record by
' codigo into the detail boxes. Ticking either box stamps the logged-in user and enables Save, and
' the enabled state of Save is the form's only unsaved-changes flag, checked when leaving a grid
' cell or closing. Each handler catches its own errors and shows them with the routine name.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmIsento
    Inherits System.Windows.Forms.Form

    Dim strSql As String
    ''' <summary>
    ''' There are two entity/repository pairs. The first serves SELECTs through Consultar in
    ''' EncheGrid and BuscaDados, and the second runs UPDATEs through Execute in cmdSalvar_Click.
    ''' strSql is shared scratch text for all of them.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados()
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados()
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados()
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados()
    Dim dt, dt1, dt2, dt3 As DataTable

    Private Sub chkReCobrar_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReCobrar.CheckStateChanged
        Try
            ' Any state change enables Save, including one made by code, such as BuscaDados
            ' setting chkIsento.
            cmdSalvar.Enabled = True
            ' CheckState 1 is Checked. Unchecking clears the user name, and cmdSalvar_Click then
            ' writes nothing for this box.
            If chkReCobrar.CheckState = 1 Then
                txtUsuario.Text = vUsuario.LOGIN
            Else
                txtUsuario.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkReCobrar_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmIsento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Now is turned into text and characters 4 to 10 are taken, so a dd/mm/yyyy hh:mm:ss
            ' short format yields mm/yyyy. Another regional date format yields a different slice.
            txtMesAno.Text = Mid(Now, 4, 7)
            formaGrid()
            ' Save starts disabled so closing an untouched form does not prompt.
            cmdSalvar.Enabled = False
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmIsento_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chkIsento_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIsento.CheckStateChanged
        Try
            cmdSalvar.Enabled = True
            If chkIsento.CheckState = 1 Then
                txtUsuario.Text = vUsuario.LOGIN
            Else
                txtUsuario.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkIsento_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            If cmdSalvar.Enabled Then
                ' On Yes the save handler is called directly, and on No the changes are dropped.
                ' Either way the form closes next, even after a failed save, because
                ' cmdSalvar_Click catches and shows its own errors.
                If MsgBox("Existem alterações que não foram salvas." & vbNewLine & vbNewLine & "Deseja salvá-las agora?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                    cmdSalvar_Click(cmdSalvar, New System.EventArgs())
                    cmdSalvar.Enabled = False
                End If
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdPesquisar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPesquisar.Click
        Try
            ' An empty month-year stops the search, since the query always filters on mesano.
            If txtMesAno.Text = "" Then
                txtMesAno.Focus()
                Exit Sub
            End If
            ' Order matters here. formaGrid cuts the grid back to its header before EncheGrid
            ' appends, or results would pile under the previous search. BuscaDados then shows the
            ' record at grid.Row and disables Save.
            formaGrid()
            EncheGrid()
            BuscaDados()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPesquisar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            ' Both UPDATEs key on the hidden codigo of the grid's current row. Only ticked boxes
            ' write, so clearing a box never resets isento or cobrado, and ticking both runs two
            ' UPDATEs on the same row. usuario goes in as a double-quoted literal with embedded
            ' double quotes doubled, and codigo as a single-quoted literal with single quotes
            ' doubled.
            If chkIsento.CheckState = 1 Then
                strSql = "UPDATE multajuros SET isento = 1,  usuario = """ & Replace(txtUsuario.Text, """", """""") & """ WHERE codigo = '" & Replace(grid.get_TextMatrix(grid.Row, 0), "'", "''") & "'  "
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If

            If chkReCobrar.CheckState = 1 Then
                strSql = "UPDATE multajuros SET cobrado = 'N',  usuario = """ & Replace(txtUsuario.Text, """", """""") & """ WHERE codigo = '" & Replace(grid.get_TextMatrix(grid.Row, 0), "'", "''") & "'  "
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            End If
            cmdSalvar.Enabled = False
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub formaGrid()
        Try
            ' Setting Rows to 1 keeps only the header row before Clear blanks the remaining text.
            grid.Rows = 1
            grid.Clear()

            ' Width 0 hides column 0, which holds codigo, the key that BuscaDados and
            ' cmdSalvar_Click read back through grid.Row.
            grid.set_ColWidth(0, 0)
            grid.set_TextMatrix(0, 0, "")

            grid.set_ColWidth(1, 16659)
            grid.set_TextMatrix(0, 1, "Nome")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: formaGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub EncheGrid()
        Try
            Dim strSqla As String
            strSqla = ""
            ' Each filter is added only when its box holds non-blank text. Val turns the text into
            ' a number, so the padded "005" from txtFiltroZona_Leave becomes 5, "12a" becomes 12,
            ' and text starting with a letter becomes 0.
            If Len(Trim(txtFiltroZona.Text)) > 0 Then
                strSqla = " AND m.zona = " & Val(txtFiltroZona.Text) & ""
            End If
            If Len(Trim(txtFiltroLivro.Text)) > 0 Then
                strSqla = strSqla & " AND m.livro = " & Val(txtFiltroLivro.Text) & ""
            End If
            If Len(Trim(txtFiltroConta.Text)) > 0 Then
                strSqla = strSqla & " AND m.conta = " & Val(txtFiltroConta.Text) & ""
            End If
            ' The implicit join on zona, livro and conta means a fine with no matching
            ' uc_faturamento row never appears. mesano is compared as a double-quoted literal with
            ' embedded quotes doubled, and the optional filters are appended after it.
            strSql = " SELECT m.*, u.nome FROM multajuros m, uc_faturamento u " &
                          " WHERE m.zona = u.zona " &
                          " AND m.livro = u.livro " &
                          " AND m.conta = u.conta " &
                          " AND mesano = """ & Replace(txtMesAno.Text, """", """""") & """" & strSqla & ""
            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    grid.Rows = grid.Rows + 1
                    ' Rows are appended one at a time by growing Rows. A null codigo is shown as 0
                    ' and a null nome as blank.
                    grid.set_TextMatrix(grid.Rows - 1, 0, IIf(IsDBNull(row("codigo")), 0, row("codigo")))
                    grid.set_TextMatrix(grid.Rows - 1, 1, IIf(IsDBNull(row("nome")), "", row("nome")))
                Next
            Else
                ' With no matches only the header row remains, and its hidden key cell is blank.
                grid.Clear()
                formaGrid()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clicking and entering a cell both reload the details, so a click that moves to another row
    ''' may run BuscaDados twice. Each run ends with Save disabled.
    ''' </summary>
    Private Sub grid_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grid.ClickEvent
        Try
            BuscaDados()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: grid_ClickEvent", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub grid_EnterCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grid.EnterCell
        Try
            BuscaDados()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: grid_EnterCell", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' On Yes the pending boxes are saved against the row grid.Row points to at that moment.
    ''' EnterCell then loads the newly selected record.
    ''' </summary>
    Private Sub grid_LeaveCell(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grid.LeaveCell
        Try
            If cmdSalvar.Enabled Then
                If MsgBox("Existem alterações que não foram salvas." & vbNewLine & vbNewLine & "Deseja salvá-las agora?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                    cmdSalvar_Click(cmdSalvar, New System.EventArgs())
                    cmdSalvar.Enabled = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: grid_LeaveCell", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFiltroConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFiltroConta.Enter
        Try
            With txtFiltroConta
                ' Selecting all text on entry means typing replaces the old filter.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFiltroConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFiltroConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFiltroConta.Leave
        Try
            ' Pads to six digits, so "42" becomes "000042". This affects only the display, since
            ' EncheGrid reads the number back with Val.
            txtFiltroConta.Text = VB6.Format(txtFiltroConta.Text, "000000")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFiltroConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFiltroLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFiltroLivro.Enter
        Try
            With txtFiltroLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFiltroLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFiltroLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFiltroLivro.Leave
        Try
            ' Pads to two digits, so "7" becomes "07".
            txtFiltroLivro.Text = VB6.Format(txtFiltroLivro.Text, "00")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFiltroLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFiltroZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFiltroZona.Enter
        Try
            With txtFiltroZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFiltroZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFiltroZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFiltroZona.Leave
        Try
            ' Pads to three digits, so "7" becomes "007".
            txtFiltroZona.Text = VB6.Format(txtFiltroZona.Text, "000")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtFiltroZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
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
            ' The text is normalised by FormataData in mode 1. If that leaves it blank, it falls
            ' back to the configured mes.ano.faturamento value.
            txtMesAno.Text = FormataData(txtMesAno, 1)
            If Len(Trim(txtMesAno.Text)) = 0 Then
                txtMesAno.Text = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmIsento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Enter (13) and Tab (9) are replaced by character 0 and marked handled, so neither
            ' key reaches the focused control. All other keys pass through unchanged.
            If KeyAscii = 13 Or KeyAscii = 9 Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmIsento_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BuscaDados()
        Try
            ' Re-reads the selected record by its hidden codigo, with single quotes doubled,
            ' instead of reusing the table EncheGrid loaded.
            strSql = "SELECT m.*, u.nome FROM multajuros m, uc_faturamento u WHERE m.zona = u.zona AND m.livro = u.livro AND m.conta = u.conta AND m.codigo = '" & Replace(grid.get_TextMatrix(grid.Row, 0), "'", "''") & "' "
            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                ' codigo is expected to match one row. If several match, the last row's values
                ' stay in the boxes, and if none match, the boxes keep their previous contents.
                For Each row As DataRow In dt.Rows
                    txtNome.Text = UCase(Trim(IIf(IsDBNull(row("nome")), "", row("nome"))))
                    txtZona.Text = UCase(Trim(IIf(IsDBNull(row("Zona")), "", row("Zona"))))
                    txtLivro.Text = UCase(Trim(IIf(IsDBNull(row("Livro")), "", row("Livro"))))
                    txtConta.Text = UCase(Trim(IIf(IsDBNull(row("Conta")), "", row("Conta"))))
                    ' numNf is padded to six digits. The money values use the "standard" format,
                    ' which gives thousands separators and two decimals.
                    txtNf.Text = VB6.Format(IIf(IsDBNull(row("numNf")), "", row("numNf")), "000000")
                    txtMulta.Text = VB6.Format(IIf(IsDBNull(row("vlrMulta")), "", row("vlrMulta")), "standard")
                    txtJuros.Text = VB6.Format(IIf(IsDBNull(row("vlrJuros")), "", row("vlrJuros")), "standard")
                    txtCM.Text = VB6.Format(IIf(IsDBNull(row("vlrCM")), "", row("vlrCM")), "standard")
                    txtDias.Text = UCase(Trim(IIf(IsDBNull(row("diasAtraso")), "", row("diasAtraso"))))
                    ' The isento text is converted to a CheckState number, so "1" gives Checked
                    ' and "0" gives Unchecked. Setting it by code fires
                    ' chkIsento_CheckStateChanged, which enables Save and overwrites txtUsuario.
                    chkIsento.CheckState = CShort(UCase(Trim(IIf(IsDBNull(row("isento")), "", row("isento")))))
                    ' This is assigned after chkIsento so the stored usuario replaces the login
                    ' that the checkbox handler just stamped.
                    txtUsuario.Text = Trim(IIf(IsDBNull(row("usuario")), "", row("usuario")))
                Next
            End If
            ' This must run last, because it undoes the Save enabling caused by setting chkIsento
            ' above. Without it, merely viewing a record would count as an unsaved edit.
            cmdSalvar.Enabled = False
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
