' Keeps the monthly average MWh price of one consumer unit. The unit is looked up in
' uc_faturamento, its stored prices from precomediolivre are loaded into the mfgDados grid, edited
' there in memory, and written back only when Salvar is pressed. SetaCodigo, called directly or
' through SetaParametros, has to run first, because it sets ilngUnidId and ilngConsId, which scope
' the fill query, new grid rows and the delete on save. A grid click copies a row into the date
' picker and value box and remembers its index; add then overwrites that row or appends one, and
' remove drops it. Save deletes every stored row for the unit and rewrites the grid row by row, so
' the grid becomes the whole record.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadPrecoMedioLivre
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the id column of the matched uc_faturamento row, not its unid_id column, and stays 0
    ''' until SetaCodigo finds a unit. The fill query joins on UC.id, and new grid rows store this
    ''' value in column 5.
    ''' </summary>
    Private ilngUnidId As Integer
    ''' <summary>
    ''' cons_id of the matched unit, or 0 if none matched. Scopes the fill query and the delete in
    ''' cmdSalvar_Click, and is copied into column 4 of rows that cmd_add_Click writes.
    ''' </summary>
    Private ilngConsId As Integer

    Private bAtualiza As Boolean
    ''' <summary>
    ''' Grid row picked by the last click. Row 0 is the header, so 0 means no row is selected and
    ''' cmd_add_Click appends instead of overwriting; sLimpaCampos resets it to 0.
    ''' </summary>
    Private iLinhaSeleciona As Integer

    Private Sub frmCadPrecoMedioLivre_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            dtpMesAno.Value = Date.Now
            bAtualiza = False

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: frmCadPrecoMedioLivre_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mfgDados_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.ClickEvent

        Try

            With mfgDados
                ' Column 0 holds MM/yyyy text, so prefixing 01/ gives the first day of that month
                ' for the picker. Column 3 holds the formatted value, and non-numeric text there
                ' shows as 0,00.
                dtpMesAno.Value = CDate("01/" & .TextMatrix(.RowSel, 0))
                txtValor.Text = VB6.Format(CDbl(IIf(IsNumeric(.TextMatrix(.RowSel, 3)), .TextMatrix(.RowSel, 3), 0)), "#,##0.00")
                iLinhaSeleciona = .RowSel
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: mfgDados_ClickEvent" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter

        Try

            With txtValor
                ' Selecting the whole text means the first keystroke replaces the old value rather
                ' than appending to it.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: txtValor_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            ' Enter goes to TabEnter. Backspace (8) and digits (48 to 57) pass unchanged. A dot
            ' (46) is turned into a comma (44), and a comma is kept only if the box has none yet.
            ' For example, typing a dot after 12 gives 12, and a second dot is dropped. Every
            ' other key becomes 0.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then KeyAscii = 44
                If KeyAscii <> 44 Then
                    KeyAscii = 0
                Else
                    If InStr(1, txtValor.Text, ",") > 0 Then KeyAscii = 0
                End If
            End If

            ' A key mapped to 0 is written back and then marked Handled, so the text box never
            ' receives it.
            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: txtValor_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Leave

        Try

            With txtValor
                ' Normalises the value on leaving the box: valid text becomes two decimals with
                ' thousands grouping, and anything non-numeric becomes 0,00.
                .Text = VB6.Format(CDbl(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: txtValor_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try

            ' Opens the unit search form and hands it this form. The search mode is the literal U,
            ' with an empty third argument.
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdLocalizar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try

            Call lClose()

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click

        Try

            Call sLimpaCampos()

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdNovo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click


        Dim iConsId As Integer
        Dim iUnidId As Integer
        Dim strQuery As String
        Dim ientEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim rsRecordSet As System.Data.DataTable
        Dim irepRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try

            Dim lngReferencia As Object
            Dim strCNPJ, strNome As String
            Dim dblValor As Double
            Dim lngConsId As Integer
            Dim lngUnidId As Integer
            Dim bExiste As Boolean
            Dim i As Integer


            With mfgDados
                ' Row 0 is the header, so a grid with only that row has nothing to save.
                If .Rows > 1 Then

                    ' Every stored price of the current unit is removed before the loop. Rows that
                    ' were deleted from the grid with cmd_less_Click therefore disappear from the
                    ' table, and each grid row is written again.
                    ientEntidade.QUERY_NAME = "DELETE FROM precomediolivre " & _
                                            "where 1 = 1 " & _
                                            "AND cons_id = " & ilngConsId & " " & _
                                            "AND unid_id = " & ilngUnidId & " " & _
                                            "  "

                    irepRepositorio.Consultar(ientEntidade)

                    For i = 1 To mfgDados.Rows - 1

                        ' The grid shows MM/yyyy, and the table stores yyyyMM. The last four
                        ' characters give the year and the first two give the month, so MM/YYYY
                        ' becomes the integer YYYYMM.
                        lngReferencia = CInt(Strings.Right(.TextMatrix(i, 0), 4) & Strings.Left(.TextMatrix(i, 0), 2))
                        strCNPJ = .TextMatrix(i, 1)
                        strNome = .TextMatrix(i, 2)
                        ' Hidden columns 3 to 5 hold the value, cons_id and unid_id. Any
                        ' non-numeric cell becomes 0 instead of raising a conversion error.
                        dblValor = IIf(IsNumeric(.TextMatrix(i, 3)), .TextMatrix(i, 3), 0)
                        lngConsId = IIf(IsNumeric(.TextMatrix(i, 4)), .TextMatrix(i, 4), 0)
                        lngUnidId = IIf(IsNumeric(.TextMatrix(i, 5)), .TextMatrix(i, 5), 0)

                        bExiste = False

                        strQuery = ""
                        strQuery = strQuery & "SELECT * "
                        strQuery = strQuery & "  FROM `precomediolivre` "
                        strQuery = strQuery & " WHERE `referencia` = " & lngReferencia & " "
                        strQuery = strQuery & "   AND `cons_id` = " & lngConsId & ""
                        strQuery = strQuery & "   AND `unid_id` = " & lngUnidId & ""
                        ientEntidade.QUERY_NAME = strQuery
                        rsRecordSet = irepRepositorio.Consultar(ientEntidade)
                        ' Any row with the same referencia, cons_id and unid_id makes this an
                        ' UPDATE; otherwise an INSERT is built.
                        If rsRecordSet.Rows.Count <> 0 Then
                            bExiste = True
                        End If

                        strQuery = ""

                        If bExiste = True Then
                            strQuery = strQuery & "UPDATE "
                        Else
                            strQuery = strQuery & "INSERT INTO "
                        End If

                        ' Both statements use the MySQL SET form, so a single column list serves
                        ' INSERT and UPDATE. Only the UPDATE gets the WHERE clause appended below.
                        strQuery = strQuery & " `precomediolivre` SET "
                        strQuery = strQuery & " `referencia` = " & lngReferencia & ", "
                        strQuery = strQuery & " `cnpj` = '" & Replace(strCNPJ, "'", "''") & "', "
                        strQuery = strQuery & " `nome` = '" & Replace(strNome, "'", "''") & "', "
                        ' The Double becomes text in the current culture. The dots are stripped
                        ' and the comma becomes the SQL decimal point; with a comma separator,
                        ' 1234,5 is written as 1234.5.
                        strQuery = strQuery & " `preco_medio_mwh` = " & Replace(Replace(dblValor, ".", ""), ",", ".") & ", "
                        strQuery = strQuery & " `cons_id` = " & lngConsId & ", "
                        strQuery = strQuery & " `unid_id` = " & lngUnidId & " "

                        If bExiste = True Then

                            strQuery = strQuery & " WHERE `referencia` = " & lngReferencia & " "
                            strQuery = strQuery & "   AND `cons_id` = " & lngConsId & ""
                            strQuery = strQuery & "   AND `unid_id` = " & lngUnidId & ""

                        End If

                        ientEntidade.QUERY_NAME = strQuery
                        ' Consultar runs the statement whether it is a SELECT, DELETE, INSERT or
                        ' UPDATE; its result is ignored here.
                        irepRepositorio.Consultar(ientEntidade)


                    Next
                Else
                    MessageBox.Show("Não existe conteúdo na grid, favor informar !", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End With

            MessageBox.Show("Salvo com sucesso!", "Aviso", MessageBoxButtons.OK)


        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmdSalvar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmCadPrecoMedioLivre_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Try

            ' vfrmOld is the form that SetaParametros disabled. It is enabled again on close, then
            ' cleared so a later call starts without a caller.
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If

            vfrmOld = Nothing

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: frmCadPrecoMedioLivre_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lClose()

        Try

            ' Closing raises FormClosed, which re-enables the calling form. Any exception from
            ' Close is swallowed here, with no message.
            Me.Close()

        Catch excep As Exception
        End Try

    End Sub


    Public Sub SetaParametros(ByRef afrmQuemChama As System.Windows.Forms.Form, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngUnidId As Integer, ByVal astrGrupo As String)

        Try

            ' Only runs when vfrmOld is already set. The caller then replaces it, the unit is
            ' loaded, and the caller and the search button are disabled, so the unit cannot be
            ' changed while this form is open.
            If Not vfrmOld Is Nothing Then

                vfrmOld = afrmQuemChama

                Call SetaCodigo(alngUnidId, astrZona, astrLivro, astrConta, astrGrupo)

                vfrmOld.Enabled = False
                cmdLocalizar.Enabled = False

            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: SetaParametros" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Dim strQuery As String
        Dim rsRecordSet As System.Data.DataTable
        Dim ientEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim irepRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try

            ' Name and both ids are cleared first. An unmatched lookup then leaves the ids at 0
            ' instead of keeping the previous unit's values.
            txtNome.Text = ""
            ilngUnidId = 0
            ilngConsId = 0

            strQuery = ""
            strQuery = strQuery & "SELECT `cons_id`, `unid_id`, `nome`, `ta`, cpf_cnpj, id " & vbNewLine
            strQuery = strQuery & "  FROM `uc_faturamento` " & vbNewLine
            strQuery = strQuery & " WHERE `zona`  = '" & Replace(astrZona, "'", "''") & "' " & vbNewLine
            strQuery = strQuery & "   AND `livro` = '" & Replace(astrLivro, "'", "''") & "' " & vbNewLine
            strQuery = strQuery & "   AND `conta` = '" & Replace(astrConta, "'", "''") & "' "
            ' Only units with this fixed ta code are accepted. When none match, the informational
            ' message is shown and the ids stay 0.
            strQuery = strQuery & "   AND `ta` = '01AL00' "
            ientEntidade.QUERY_NAME = strQuery

            rsRecordSet = irepRepositorio.Consultar(ientEntidade)
            If rsRecordSet.Rows.Count <> 0 Then
                ' If several rows match, each one overwrites the fields, so the last row read
                ' wins.
                For Each row As System.Data.DataRow In rsRecordSet.Rows
                    txtNome.Text = IIf(IsDBNull(row.Item("nome")), "", row.Item("nome"))
                    ilngUnidId = IIf(IsDBNull(row.Item("id")), 0, row.Item("id"))
                    ilngConsId = IIf(IsDBNull(row.Item("cons_id")), 0, row.Item("cons_id"))
                    txtZona.Text = astrZona
                    txtLivro.Text = astrLivro
                    txtConta.Text = astrConta
                    ' A null cpf_cnpj shows as 0, and a null ta falls back to the same code the
                    ' query filters on.
                    Txtcnpj.Text = IIf(IsDBNull(row.Item("cpf_cnpj")), 0, row.Item("cpf_cnpj"))
                    txtTa.Text = IIf(IsDBNull(row.Item("ta")), "01AL00", row.Item("ta"))
                Next
            Else
                MessageBox.Show("Este consumidor não é Livre.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' The grid is rebuilt and filled even when no unit matched. In that case the ids are 0.
            MontaGrid()
            PreencherGrid()

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: SetaCodigo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MontaGrid()
        Try

            With mfgDados

                ' Cuts the grid back to the header row before rebuilding it, which drops every
                ' data row.
                .Rows = 1

                .Cols = 6

                .Clear()

                .TextMatrix(0, 0) = "Referência"
                .TextMatrix(0, 1) = "CNPJ"
                .TextMatrix(0, 2) = "Nome"
                .TextMatrix(0, 3) = "Valor MWh"
                .TextMatrix(0, 4) = "cons_id"
                .TextMatrix(0, 5) = "unid_id"

                .ColWidth(0) = 1000
                ' CNPJ, Nome, cons_id and unid_id get zero width. They stay in the grid as hidden
                ' data that cmdSalvar_Click reads back, and only Referência and Valor MWh are
                ' visible.
                .ColWidth(1) = 0
                .ColWidth(2) = 0
                .ColWidth(3) = 1000
                .ColWidth(4) = 0
                .ColWidth(5) = 0

            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: MontaGrid" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencherGrid()
        Dim lngReferencia As Integer
        Dim strQuery As String
        Dim rsRecordSet As System.Data.DataTable
        Dim strCNPJ, strNome As String
        Dim dblValor As Double
        Dim lngConsId As Integer
        Dim lngUnidId As Integer
        Dim ientEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim irepRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try

            MontaGrid()

            strQuery = ""
            ' When the unit has no stored price, the LEFT JOIN still returns one row. The CNPJ
            ' then falls back to the unit's cpf_cnpj, and referencia falls back to the picker's
            ' current month as yyyyMM.
            strQuery = strQuery & "SELECT CONVERT(IFNULL(`precomediolivre`.`cnpj`,`UC`.`cpf_cnpj`) USING Latin1) `cnpj`, "
            strQuery = strQuery & "       IFNULL(`precomediolivre`.`referencia`," & VB6.Format(dtpMesAno.Value, "yyyyMM") & ") `referencia`, "
            strQuery = strQuery & "       `precomediolivre`.`preco_medio_mwh`, "
            strQuery = strQuery & "       `UC`.`nome`, "
            strQuery = strQuery & "       `UC`.`cons_id`, "
            strQuery = strQuery & "       `UC`.`id` `unid_id` "
            strQuery = strQuery & "  FROM `uc_faturamento` UC"
            ' Prices are matched to the unit by UC.id and cons_id. This is why ilngUnidId is taken
            ' from the id column in SetaCodigo.
            strQuery = strQuery & " LEFT JOIN `precomediolivre` ON(`precomediolivre`.`unid_id` = `UC`.`id` AND "
            strQuery = strQuery & "                                `precomediolivre`.`cons_id` = `UC`.`cons_id`) "
            strQuery = strQuery & " WHERE `UC`.`zona` = '" & Replace(txtZona.Text, "'", "''") & "' "
            strQuery = strQuery & "   AND `UC`.`livro` = '" & Replace(txtLivro.Text, "'", "''") & "' "
            strQuery = strQuery & "   AND `UC`.`conta` = '" & Replace(txtConta.Text, "'", "''") & "' "
            strQuery = strQuery & "   AND `UC`.`cons_id` = " & ilngConsId & " "
            strQuery = strQuery & "   AND `UC`.`id` = " & ilngUnidId & " "
            strQuery = strQuery & " ORDER BY `referencia` DESC "
            ientEntidade.QUERY_NAME = strQuery
            rsRecordSet = irepRepositorio.Consultar(ientEntidade)

            If rsRecordSet.Rows.Count <> 0 Then

                For Each row As System.Data.DataRow In rsRecordSet.Rows

                    ' Null columns become 0 through the string 0. A missing price therefore shows
                    ' as 0,00, and the newest referencia comes first because of ORDER BY ... DESC.
                    lngReferencia = IIf(IsDBNull(row.Item("referencia")), "0", row.Item("referencia"))
                    strCNPJ = Trim(IIf(IsDBNull(row.Item("cnpj")), "", row.Item("cnpj")))
                    strNome = Trim(IIf(IsDBNull(row.Item("nome")), "", row.Item("nome")))
                    dblValor = IIf(IsDBNull(row.Item("preco_medio_mwh")), "0", row.Item("preco_medio_mwh"))
                    lngConsId = IIf(IsDBNull(row.Item("cons_id")), "0", row.Item("cons_id"))
                    lngUnidId = IIf(IsDBNull(row.Item("unid_id")), "0", row.Item("unid_id"))

                    With mfgDados
                        .Rows = .Rows + 1
                        ' Converts yyyyMM back to MM/yyyy: the last two digits give the month and
                        ' the first four the year. This is the same text that cmdSalvar_Click
                        ' reverses and sValidaNovaReferencia compares.
                        .TextMatrix(.Rows - 1, 0) = Strings.Right(lngReferencia, 2) & "/" & Strings.Left(lngReferencia, 4)
                        .TextMatrix(.Rows - 1, 1) = strCNPJ
                        .TextMatrix(.Rows - 1, 2) = strNome
                        .TextMatrix(.Rows - 1, 3) = VB6.Format(dblValor, "#,##0.00")
                        .TextMatrix(.Rows - 1, 4) = lngConsId
                        .TextMatrix(.Rows - 1, 5) = lngUnidId
                    End With

                Next row


            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: PreencherGrid" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmd_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_add.Click
        Try

            ' A row selected by a grid click is overwritten in place with the current picker,
            ' value and unit fields. It gets no duplicate-month check, so two rows can end up
            ' holding the same month.
            If iLinhaSeleciona > 0 Then
                With mfgDados
                    .TextMatrix(iLinhaSeleciona, 0) = VB6.Format(dtpMesAno.Value, "MM/yyyy")
                    .TextMatrix(iLinhaSeleciona, 1) = Txtcnpj.Text
                    .TextMatrix(iLinhaSeleciona, 2) = txtNome.Text
                    .TextMatrix(iLinhaSeleciona, 3) = VB6.Format(txtValor.Text, "#,##0.00")
                    .TextMatrix(iLinhaSeleciona, 4) = ilngConsId
                    .TextMatrix(iLinhaSeleciona, 5) = ilngUnidId
                End With
            Else
                ' Appending needs a loaded unit (zona, livro and conta filled) and a value. If any
                ' is empty, nothing is added, but the fields are still cleared below.
                If txtZona.Text <> "" And txtLivro.Text <> "" And txtConta.Text <> "" And txtValor.Text <> "" Then
                    ' A month that is already in the grid is rejected. Exit Sub here skips
                    ' sLimpaCampos, so the user's input stays for correction.
                    If sValidaNovaReferencia(VB6.Format(dtpMesAno.Value, "MM/yyyy")) = False Then MessageBox.Show("A referência selecionada ja possui valor cadastrado, favor verifique!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

                    With mfgDados
                        .Rows = .Rows + 1
                        .TextMatrix(.Rows - 1, 0) = VB6.Format(dtpMesAno.Value, "MM/yyyy")
                        .TextMatrix(.Rows - 1, 1) = Txtcnpj.Text
                        .TextMatrix(.Rows - 1, 2) = txtNome.Text
                        .TextMatrix(.Rows - 1, 3) = VB6.Format(txtValor.Text, "#,##0.00")
                        .TextMatrix(.Rows - 1, 4) = ilngConsId
                        .TextMatrix(.Rows - 1, 5) = ilngUnidId
                    End With
                End If
            End If

            ' Clearing also resets iLinhaSeleciona, so the next add appends unless another row is
            ' clicked first.
            sLimpaCampos()

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmd_add_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmd_atualizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_atualizar.Click
        Try
            ' Resets the value and puts focus on the picker. Unlike sLimpaCampos, it leaves the
            ' date and the selected row as they are.
            txtValor.Text = "0,00"

            dtpMesAno.Focus()
            bAtualiza = True

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmd_atualizar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub sLimpaCampos()
        Try

            dtpMesAno.Value = Date.Now
            txtValor.Text = "0,00"

            dtpMesAno.Focus()
            bAtualiza = False
            ' Dropping the selection here is what makes cmd_add_Click and cmd_less_Click stop
            ' acting on the previously clicked row.
            iLinhaSeleciona = 0

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: sLimpaCampos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when no data row has sreferencia in column 0, which includes a grid with only
    ''' the header. Returns False at the first match. The text must be in MM/yyyy form to match what
    ''' PreencherGrid and cmd_add_Click write.
    ''' </summary>
    Private Function sValidaNovaReferencia(ByVal sreferencia As String) As Boolean
        Try
            sValidaNovaReferencia = True

            With mfgDados
                Dim strReferenciaGrid As String
                For i As Integer = 1 To .Rows - 1
                    strReferenciaGrid = .TextMatrix(i, 0)
                    If strReferenciaGrid = sreferencia Then
                        sValidaNovaReferencia = False
                        Exit Function
                    End If
                Next
            End With

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: sValidaNovaReferencia" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub cmd_less_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_less.Click
        Try

            ' Removes the row from the grid only. The stored price disappears at the next save,
            ' because the delete there clears all of the unit's rows and only the remaining grid
            ' rows are rewritten.
            If iLinhaSeleciona > 0 Then
                mfgDados.RemoveItem(iLinhaSeleciona)
                sLimpaCampos()
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: cmd_less_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
