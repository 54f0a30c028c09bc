' Looks up a consumer unit by zone, book and account, either typed into three boxes or read from a
' 28-character barcode, and shows its registration data and the state of its reaviso records. The
' barcode box and the manual boxes disable each other through their TextChanged handlers. Both
' entry paths store the keys in the istr fields, which the two queries read. BuscaUnidade queries
' uc_faturamento, fills the labels, stores the consumer and unit ids, then calls BuscaDadosReaviso
' for each row; that method queries concorte and writes a status text. Every query goes through
' repositorioAtualizaBancoDados.Consultar with the SQL text placed in QUERY_NAME, and most
' handlers show caught exceptions in a message box.
Option Strict Off
Option Explicit On
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmConfereReaviso
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Consumer id and unit id from the last uc_faturamento row read; LimpaCamposConsumidor zeroes
    ''' both, and BuscaDadosReaviso only queries when both are above zero.
    ''' </summary>
    Private ilngConsId As Integer
    Private ilngUnidId As Integer
    ''' <summary>
    ''' Group letter A or B; BuscaUnidade overwrites it from the option buttons before each search.
    ''' </summary>
    Private istrGrupo As String
    ''' <summary>
    ''' Search keys shared by the barcode parser, the Leave handlers of the manual boxes, SetaCodigo
    ''' and both queries; zone, book and account must all be non-blank before BuscaUnidade queries.
    ''' </summary>
    Private istrZona As String
    Private istrLivro As String
    Private istrConta As String
    ''' <summary>
    ''' Invoice number from the barcode; when above zero it makes BuscaDadosReaviso filter by numnf
    ''' and istrMesAno instead of the month box. Being a Double, it loses leading zeros: the nine
    ''' digits 000001234 go into the SQL as 1234.
    ''' </summary>
    Private idblNumNf As Double
    ''' <summary>
    ''' Month/year as MM/YYYY, the same shape the concorte ORDER BY splits with LEFT and RIGHT.
    ''' </summary>
    Private istrMesAno As String
    ''' <summary>
    ''' Result of the latest query; both lookup methods assign it and set it to Nothing afterwards.
    ''' </summary>
    Dim dt As DataTable
    ''' <summary>
    ''' Carries the SQL text in QUERY_NAME to Consultar, which returns the DataTable read into dt.
    ''' </summary>
    Private objAtualizaDadosBanco As New entidadeAtualizaBancoDados
    Private repositorioAtualizaDadosBanco As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Barcode and manual entry exclude each other: any text here disables the zone, book, account
    ''' and month boxes, the group options and the search button, and switches their background to
    ''' another OLE system color; clearing the box restores them.
    ''' </summary>
    Private Sub txtBarra_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarra.TextChanged
        Try
            With txtBarra
                If Len(.Text) = 0 Then
                    txtZona.Enabled = True
                    txtLivro.Enabled = True
                    txtConta.Enabled = True
                    txtMesAno.Enabled = True
                    txtZona.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    txtLivro.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    txtConta.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    txtMesAno.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    opbGrupoA.Enabled = True
                    opbGrupoB.Enabled = True
                    cmdBuscar.Enabled = True
                    ' DoEvents lets the form repaint the enable and color changes before the
                    ' handler goes on.
                    Call System.Windows.Forms.Application.DoEvents()
                Else
                    txtZona.Enabled = False
                    txtLivro.Enabled = False
                    txtConta.Enabled = False
                    txtMesAno.Enabled = False
                    txtZona.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                    txtLivro.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                    txtConta.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                    txtMesAno.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                    opbGrupoA.Enabled = False
                    opbGrupoB.Enabled = False
                    cmdBuscar.Enabled = False
                    Call System.Windows.Forms.Application.DoEvents()
                    ' A full 28-character read is parsed at once, without waiting for the box to
                    ' lose focus, so a scanned code starts the search by itself.
                    If Len(Trim(.Text)) = 28 Then Call VerificaBarras()
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtBarra_TextChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole text so the next scan or typing replaces it; VerificaBarras also calls
    ''' this after a successful read.
    ''' </summary>
    Private Sub txtBarra_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarra.Enter
        Try
            With txtBarra
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtBarra_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Leaving the box validates it again, so a partial code is reported here rather than in
    ''' TextChanged.
    ''' </summary>
    Private Sub txtBarra_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarra.Leave
        Call VerificaBarras()
    End Sub

    ''' <summary>
    ''' Splits a trimmed 28-character barcode into the search keys and runs BuscaUnidade; any other
    ''' non-empty length is rejected and focus returns to the box.
    ''' </summary>
    Private Sub VerificaBarras()
        Try
            With txtBarra
                If Len(Trim(.Text)) = 28 Then
                    .Text = Trim(.Text)
                    ' Fixed layout: characters 1–3 zone, 4–5 book, 6–11 account, 12–20 invoice
                    ' number, 21–26 year then month, 27–28 group code.
                    istrZona = Mid(.Text, 1, 3)
                    istrLivro = Mid(.Text, 4, 2)
                    istrConta = Mid(.Text, 6, 6)
                    ' CDbl raises on non-digits in this slice, which lands in the Catch and skips
                    ' the search.
                    idblNumNf = CDbl(Mid(.Text, 12, 9))
                    istrMesAno = Mid(.Text, 21, 6)
                    ' Reorders the year-first digits into MM/YYYY: the six characters 123405
                    ' become 05/1234.
                    istrMesAno = Microsoft.VisualBasic.Right(istrMesAno, 2) & "/" & Microsoft.VisualBasic.Left(istrMesAno, 4)
                    ' A group code of 65 selects A and any other value selects B. Checking the
                    ' options matters because BuscaUnidade reads the group back from them.
                    istrGrupo = IIf(CDbl(Mid(.Text, 27, 2)) = 65, "A", "B")
                    opbGrupoB.Checked = istrGrupo = "B"
                    opbGrupoA.Checked = istrGrupo = "A"
                    Call BuscaUnidade()
                    ' Reselects the text so the next scanned code overwrites this one.
                    Call txtBarra_Enter(txtBarra, New System.EventArgs())
                ElseIf Len(Trim(.Text)) > 0 Then
                    MsgBox("Código de barra inválido!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    .Focus()
                Else
                    ' Leaving an empty barcode box resets the keys. SetaCodigo also sets
                    ' idblNumNf back to zero.
                    istrZona = ""
                    istrLivro = ""
                    istrConta = ""
                    idblNumNf = 0
                    istrMesAno = ""
                    istrGrupo = ""
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaBarras" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any text in the account box disables the barcode box and clearing it re-enables it. Zone and
    ''' book have the same handler, and each looks only at its own box, so whichever box changed
    ''' last decides.
    ''' </summary>
    Private Sub txtConta_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.TextChanged
        Try
            With txtConta
                If Len(.Text) = 0 Then
                    txtBarra.Enabled = True
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    Call System.Windows.Forms.Application.DoEvents()
                Else
                    txtBarra.Enabled = False
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_TextChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.TextChanged
        Try
            With txtLivro
                If Len(.Text) = 0 Then
                    txtBarra.Enabled = True
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    Call System.Windows.Forms.Application.DoEvents()
                Else
                    txtBarra.Enabled = False
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_TextChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtZona_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.TextChanged
        Try
            With txtZona
                If Len(.Text) = 0 Then
                    txtBarra.Enabled = True
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
                    Call System.Windows.Forms.Application.DoEvents()
                Else
                    txtBarra.Enabled = False
                    txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_TextChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same select-all on entry as the barcode box, so typing replaces the old value.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter

        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Pads the zone to three digits, so 7 becomes 007, matching the barcode's three-character
    ''' zone, and stores it as the search key.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                .Text = VB6.Format(.Text, "000")
                istrZona = .Text
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter

        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                ' Pads the book to two digits, so 3 becomes 03, before storing it as a key.
                .Text = VB6.Format(.Text, "00")
                istrLivro = .Text
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                ' Pads the account to six digits, so 42 becomes 000042, before storing it as a
                ' key.
                .Text = VB6.Format(.Text, "000000")
                istrConta = .Text
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs BuscaUnidade with a wait cursor and the button disabled, then prepares for the next
    ''' lookup in whichever entry mode is active.
    ''' </summary>
    Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            cmdBuscar.Enabled = False
            System.Windows.Forms.Application.DoEvents()
            Call BuscaUnidade()
            cmdBuscar.Enabled = True
            Me.Cursor = Cursors.Default
            ' txtZona is enabled only in manual mode. Clearing book and account fires their
            ' TextChanged handlers, which re-enable the barcode box; clearing the barcode fires
            ' its handler, which re-enables the manual boxes.
            If txtZona.Enabled Then
                txtLivro.Text = ""
                txtConta.Text = ""
                txtZona.Focus()
            Else
                txtBarra.Text = ""
                txtBarra.Focus()
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each backslash and each double quote so a value can sit inside the double-quoted
    ''' literals these queries build: the text a"b\c becomes a""b\\c.
    ''' </summary>
    Private Function EscapaSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), """", """""")
    End Function

    ''' <summary>
    ''' Takes the group from the options, clears the shown data, and when zone, book and account are
    ''' all non-blank loads the unit from uc_faturamento; a blank key or no match shows a message,
    ''' clears again and returns focus to the active entry box.
    ''' </summary>
    Private Sub BuscaUnidade()
        Try
            If opbGrupoB.Checked = True Then
                istrGrupo = "B"
            Else
                istrGrupo = "A"
            End If
            Call LimpaCamposConsumidor()
            If Len(Trim(istrZona)) > 0 And Len(Trim(istrLivro)) > 0 And Len(Trim(istrConta)) > 0 Then
                Dim sql As String
                Dim cpf As String
                Dim uf As String
                sql = ""
                sql = sql & "SELECT `u`.`nome`, "
                sql = sql & "       `u`.`end`, "
                sql = sql & "       `u`.`numero`, "
                sql = sql & "       `u`.`complement`, "
                sql = sql & "       `u`.`bairro`, "
                sql = sql & "       `u`.`cidade`, "
                sql = sql & "       `u`.`cep`, "
                sql = sql & "       `u`.`uf`, "
                sql = sql & "       `u`.`distrito`, "
                sql = sql & "       `u`.`lote`, "
                sql = sql & "       `u`.`quadra`, "
                sql = sql & "       `u`.`cons_id` , "
                sql = sql & "       `u`.`id`, "
                sql = sql & "       `u`.`cpf_cnpj`, "
                sql = sql & "       `u`.`rg`, "
                sql = sql & "       `u`.`insc`, "
                ' The nested IFs turn the one-letter situacao code into a word in SQL, with
                ' INDEFINIDO for any other value, so the label needs no mapping.
                sql = sql & "       if(`u`.`situacao`=""L"",""LIGADO"", "
                sql = sql & "         if(`u`.`situacao`=""D"",""DESLIGADO"", "
                sql = sql & "           if(`u`.`situacao`=""C"",""CORTADO"", "
                sql = sql & "             if(`u`.`situacao`=""I"",""DESATIVADO"", "
                sql = sql & "               if(`u`.`situacao`=""N"",""NÃO LIGADO"",""INDEFINIDO""))))) AS `situacao` "
                sql = sql & "  FROM `uc_faturamento` AS `u` "
                ' Keys go in as double-quoted literals, which is why each passes through
                ' EscapaSql.
                sql = sql & " WHERE `u`.`zona`  = """ & EscapaSql(istrZona) & """ "
                sql = sql & "   AND `u`.`livro` = """ & EscapaSql(istrLivro) & """ "
                sql = sql & "   AND `u`.`conta` = """ & EscapaSql(istrConta) & """ "

                objAtualizaDadosBanco.QUERY_NAME = sql
                dt = repositorioAtualizaDadosBanco.Consultar(objAtualizaDadosBanco)
                If dt.Rows.Count > 0 Then
                    ' Each row overwrites the labels and runs BuscaDadosReaviso, so with several
                    ' matches the last row stays shown. BuscaDadosReaviso reassigns dt, but For
                    ' Each already holds this table's row collection.
                    For Each row As DataRow In dt.Rows
                        lblNomeUC.Text = " " & IIf(IsDBNull(row.Item("nome")), "Nome em branco!!!", row.Item("nome"))
                        lblEndereco.Text = " " & IIf(IsDBNull(row.Item("end")), "", row.Item("end"))
                        lblNumero.Text = IIf(IsDBNull(row.Item("numero")), "", row.Item("numero"))
                        lblComplement.Text = " " & IIf(IsDBNull(row.Item("complement")), "", row.Item("complement"))
                        lblBairro.Text = " " & IIf(IsDBNull(row.Item("bairro")), "", row.Item("bairro"))
                        lblCidade.Text = " " & IIf(IsDBNull(row.Item("cidade")), "", row.Item("cidade"))
                        lblLote.Text = IIf(IsDBNull(row.Item("lote")), "", row.Item("lote"))
                        lblQuadra.Text = IIf(IsDBNull(row.Item("quadra")), "", row.Item("quadra"))
                        lblCep.Text = IIf(IsDBNull(row.Item("cep")), "", row.Item("cep"))
                        lblUf.Text = IIf(IsDBNull(row.Item("uf")), "", row.Item("uf"))
                        lblDistrito.Text = " " & IIf(IsDBNull(row.Item("distrito")), "", row.Item("distrito"))
                        cpf = IIf(IsDBNull(row.Item("cpf_cnpj")), "", row.Item("cpf_cnpj"))
                        ' Eleven or fewer characters, an empty value included, are formatted as
                        ' CPF and shown with rg; longer values as CNPJ with insc.
                        If Len(cpf) <= 11 Then
                            lblCpf.Text = moduleGlobal.FormataCPF(cpf)
                            lblRg.Text = IIf(IsDBNull(row.Item("rg")), "", row.Item("rg"))
                        Else
                            lblCpf.Text = moduleGlobal.FormataCNPJ(cpf)
                            lblRg.Text = IIf(IsDBNull(row.Item("insc")), "", row.Item("insc"))
                        End If
                        lblSituacao.Text = IIf(IsDBNull(row.Item("situacao")), "LIGADO", row.Item("situacao"))
                        ' Null ids become 0, and BuscaDadosReaviso then reports that the unit has
                        ' no reaviso instead of querying.
                        ilngConsId = IIf(IsDBNull(row.Item("cons_id")), 0, row.Item("cons_id"))
                        ilngUnidId = IIf(IsDBNull(row.Item("id")), 0, row.Item("id"))
                        Call BuscaDadosReaviso()
                    Next
                Else
                    MsgBox("O identificar " & istrZona & "." & istrLivro & "." & istrConta & ", não foi encontrado", _
                             MsgBoxStyle.Information, "Mensagem do Sistema")
                    LimpaCamposConsumidor()
                    If txtZona.Enabled Then
                        Call txtZona.Focus()
                    Else
                        txtBarra.Focus()
                    End If
                End If
                dt = Nothing
            Else
                MsgBox("Faltou informar o identificador!!!", _
                         MsgBoxStyle.Information, "Mensagem do Sistema")
                LimpaCamposConsumidor()
                If txtZona.Enabled Then
                    txtZona.Focus()
                Else
                    txtBarra.Focus()
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaUnidade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Empties every consumer label and the reaviso status and zeroes both ids, so a failed search
    ''' leaves neither the previous unit's data nor its ids behind.
    ''' </summary>
    Private Sub LimpaCamposConsumidor()
        Try
            lblNomeUC.Text = ""
            lblEndereco.Text = ""
            lblNumero.Text = ""
            lblComplement.Text = ""
            lblBairro.Text = ""
            lblCidade.Text = ""
            lblUf.Text = ""
            lblLote.Text = ""
            lblQuadra.Text = ""
            lblCep.Text = ""
            lblDistrito.Text = ""
            lblCpf.Text = ""
            lblRg.Text = ""
            lblSituacao.Text = ""
            lblEstadoReaviso.Text = ""
            ilngConsId = 0
            ilngUnidId = 0
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LimpaCamposConsumidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Form-level keys: Enter goes to TabEnter and Escape closes the form; a key code left at 0 is
    ''' marked handled so the control does not receive it.
    ''' </summary>
    Private Sub frmConfereReaviso_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            Select Case KeyAscii
                Case System.Windows.Forms.Keys.Return
                    Call TabEnter(KeyAscii, eventArgs)
                Case System.Windows.Forms.Keys.Escape
                    ' Escape reuses the close button's handler.
                    Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConfereReaviso_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the unit lookup form and passes this form to it; SetaCodigo is this form's public
    ''' entry for loading a chosen unit.
    ''' </summary>
    Private Sub cmdProc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProc.Click
        Try
            Call frmLocalizaUnidade.Show()
            Call frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProc_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the manual boxes, whose TextChanged handlers disable the barcode box, zeroes the
    ''' invoice number so the reaviso query filters by the month box, and runs the search. The unit
    ''' id passed in is zeroed by LimpaCamposConsumidor during the search and replaced by the id of
    ''' the row found.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Try
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta
            istrZona = astrZona
            istrLivro = astrLivro
            istrConta = astrConta
            ilngUnidId = alngUnidId
            istrGrupo = astrGrupo
            idblNumNf = 0
            istrMesAno = ""
            Call cmdBuscar_Click(cmdBuscar, New System.EventArgs())
            ' The group options are set after the search, so BuscaUnidade used whichever option
            ' was checked before this call.
            If astrGrupo = "A" Then
                opbGrupoA.Checked = True
            ElseIf astrGrupo = "B" Then
                opbGrupoB.Checked = True
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the unit's concorte rows and builds the status text in lblEstadoReaviso; it needs the
    ''' ids BuscaUnidade stored and the current keys.
    ''' </summary>
    Private Sub BuscaDadosReaviso()
        Try
            Dim ldatPrazoReav As Date
            Dim lstrSit As String
            Dim lintConsId As Integer
            ' Resets the fore color on each call, since only some situations set their own color
            ' below.
            lblEstadoReaviso.ForeColor = System.Drawing.ColorTranslator.FromOle(&H80000012)
            If ilngConsId > 0 And ilngUnidId > 0 Then

                Dim sql As String
                sql = ""
                sql = sql & "SELECT `concorte`.`cons_id`, "
                sql = sql & "       `concorte`.`prazoreav`, "
                sql = sql & "       `concorte`.`sit` "
                sql = sql & "  FROM `concorte` "
                sql = sql & " WHERE `concorte`.`zona`    = """ & EscapaSql(istrZona) & """ "
                sql = sql & "   AND `concorte`.`livro`   = """ & EscapaSql(istrLivro) & """ "
                sql = sql & "   AND `concorte`.`conta`   = """ & EscapaSql(istrConta) & """ "
                ' unid_id is numeric and skips EscapaSql.
                sql = sql & "   AND `concorte`.`unid_id` = """ & ilngUnidId & """ "
                ' A barcode read supplies invoice number and month/year, narrowing to that record;
                ' a manual search filters by the month box when it has text, and otherwise takes
                ' every month.
                If idblNumNf > 0 Then
                    sql = sql & "   AND `concorte`.`numnf` = """ & idblNumNf & """ "
                    sql = sql & "   AND `concorte`.`mesano` = """ & EscapaSql(istrMesAno) & """ "
                Else
                    If Len(txtMesAno.Text) > 0 Then
                        sql = sql & "   AND `concorte`.`mesano` = """ & EscapaSql(txtMesAno.Text) & """ "
                    End If
                End If
                ' mesano is MM/YYYY, so RIGHT 4 plus LEFT 2 gives YYYYMM, which sorts in time
                ' order: 05/1234 yields 123405.
                sql = sql & " ORDER BY `concorte`.`datapag` ASC, "
                sql = sql & "          CONCAT(RIGHT(`concorte`.`mesano`,4),LEFT(`concorte`.`mesano`,2)) DESC "

                objAtualizaDadosBanco.QUERY_NAME = sql
                dt = repositorioAtualizaDadosBanco.Consultar(objAtualizaDadosBanco)
                If dt.Rows.Count > 0 Then
                    ' Rows are handled in turn, so the last row in this order decides the text.
                    ' Codes E, R, P and C replace the label; any other code keeps the previous
                    ' text and the lines below are appended to it. Only R and P set a color, so a
                    ' later row can keep an earlier row's color.
                    For Each row As DataRow In dt.Rows
                        lintConsId = IIf(IsDBNull(row.Item("cons_id")), 0, row.Item("cons_id"))
                        lstrSit = Trim(IIf(IsDBNull(row.Item("sit")), "", row.Item("sit")))
                        ' A null deadline becomes the local current time before the comparison
                        ' with BuscaDataBD.
                        ldatPrazoReav = IIf(IsDBNull(row.Item("prazoreav")), Date.Now, row.Item("prazoreav"))
                        Select Case lstrSit
                            Case "E"
                                lblEstadoReaviso.Text = "FATURA EM ABERTO" & vbCrLf & "ENTREGUE"
                            Case "R"
                                lblEstadoReaviso.Text = "FATURA EM ABERTO" & vbCrLf & "NÃO ENTREGUE"
                                lblEstadoReaviso.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)
                            Case "P"
                                lblEstadoReaviso.Text = "PAGO"
                                lblEstadoReaviso.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
                            Case "C"
                                lblEstadoReaviso.Text = "FATURA EM ABERTO" & vbCrLf & "UNIDADE CORTADA"
                        End Select

                        ' A record not marked P whose deadline is before BuscaDataBD gets the
                        ' overdue line; a P record never does.
                        If ldatPrazoReav < BuscaDataBD() And lstrSit <> "P" Then
                            lblEstadoReaviso.Text = lblEstadoReaviso.Text & vbCrLf & "REAVISO VENCIDO"
                        End If

                        ' A cons_id on the record different from the unit's adds the transfer
                        ' line.
                        If lintConsId <> ilngConsId Then
                            lblEstadoReaviso.Text = lblEstadoReaviso.Text & vbCrLf & "TRANSFERIDO U.C."
                        End If
                    Next
                Else
                    lblEstadoReaviso.Text = "NÃO EXISTE REAVISO"
                End If
                dt = Nothing
            Else
                ' Reached when either id is zero, for example when the uc_faturamento row had
                ' nulls.
                MsgBox("Unidade consumidora não possue reaviso!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDadosReaviso" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter

        Try
            With txtMesAno
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Validates MM/YYYY on leave and, when all keys are present, stores it and repeats the search.
    ''' </summary>
    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave

        Try
            With txtMesAno
                ' Underscores become zeros, so a partly filled 3_/1234 is read as 30/1234 and
                ' fails the month check.
                .Text = Replace(.Text, "_", "0")
                ' CDbl raises on non-digits, an empty box included, which ends in the Catch
                ' message.
                If CDbl(Microsoft.VisualBasic.Left(.Text, 2)) < 1 Or CDbl(Microsoft.VisualBasic.Left(.Text, 2)) > 12 Then
                    MsgBox("Mês inválido!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    txtMesAno.Focus()
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    Call System.Windows.Forms.Application.DoEvents()
                ElseIf Microsoft.VisualBasic.Right(.Text, 4) < "1951" Then
                    MsgBox("Ano inválido!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    .Focus()
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    Call System.Windows.Forms.Application.DoEvents()
                Else
                    ' Needs keys from a barcode read, SetaCodigo or the manual boxes; with any
                    ' blank nothing is searched. istrMesAno set here is read by BuscaDadosReaviso
                    ' only when a barcode invoice number is set.
                    If Len(Trim(txtMesAno.Text)) > 0 And Len(Trim(istrZona)) > 0 And Len(Trim(istrLivro)) > 0 And Len(Trim(istrConta)) > 0 Then
                        istrMesAno = txtMesAno.Text
                        Call cmdBuscar_Click(cmdBuscar, New System.EventArgs())
                    End If
                End If
            End With
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets through only Enter, Backspace and the digits 0 to 9 (codes 48–57); any other key
    ''' becomes 0 and is marked handled, so it never reaches the box.
    ''' </summary>
    Private Sub txtMesAno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMesAno.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            Select Case KeyAscii
                Case System.Windows.Forms.Keys.Return
                    Call TabEnter(KeyAscii, eventArgs)
                Case System.Windows.Forms.Keys.Back
                Case 48 To 57
                Case Else
                    KeyAscii = 0
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Presets the month box to the current month and year as MM/YYYY, month 5 giving 05/ followed
    ''' by the four-digit year.
    ''' </summary>
    Private Sub frmConfereReaviso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            txtMesAno.Text = Format(Month(Date.Now), "00") & "/" & Year(Date.Now)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
