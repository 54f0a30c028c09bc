' Lists, for one reference month and one billing group (A or B), the invoices whose NF3e is still
' pending and shows the details of a chosen one. Consultar builds a SQL text that joins two cases:
' invoices with no row in the group's temp_fatura_nf3e table, and invoices with a row there whose
' enviadonf3e is 0. It runs that text through the repository and fills the list view.
' Double-clicking a row sends its id through lEdit to PreencherValoresList, which copies fields
' into a details frame and locks the rest of the form until cmdFechar goes back through lCancel.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Public Class frmConsultaNF3ePendente
    ''' <summary>
    ''' Id of the row last opened for details; both lEdit and PreencherValoresList write it.
    ''' </summary>
    Dim vCodigo As String

    Private Sub btn_Fechar_Click(sender As Object, e As EventArgs) Handles btn_Fechar.Click
        Me.Close()
    End Sub

    Private Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click
        Consultar()
    End Sub

    ''' <summary>
    ''' Runs the whole search: builds the SQL for the selected group, loads the rows and fills the
    ''' list view with one item per row, updating the progress bar as it goes.
    ''' </summary>
    Private Sub Consultar()

        Try
            Dim dsDados As New DataTable
            Dim GerTmpEN As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados
            Dim GerTmpBLL As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados
            Dim vMesAno As String
            Dim strSql As String

            Dim uf As String

            ' Builds the yyyyMM key compared with nf.mesano_ref; the month is zero-padded, so
            ' month 7 gives "07" after the four-digit year.
            vMesAno = dtpMesAno.Value.ToString("yyyy") + dtpMesAno.Value.ToString("MM")

            Me.Cursor = Cursors.WaitCursor

            lvwNF3ePendente.Items.Clear()
            ' Removing the sorter keeps the rows in the order set by the query's Order By until
            ' the user clicks a column header again.
            lvwNF3ePendente.ListViewItemSorter = Nothing

            strSql = ""
            ' The two branches are the same query except for the grupo literal and the temp table
            ' they check, temp_fatura_nf3e_a or temp_fatura_nf3e_b.
            If opbGrupoA.Checked Then
                '----------' GRUPO A ' ----------------------'
                strSql = strSql & "Select Distinct "
                strSql = strSql & "nf.numnf as id, "
                strSql = strSql & "Concat(nf.zona, '.', nf.livro, '.', nf.conta) as zlc, "
                strSql = strSql & "nf.numnf, "
                strSql = strSql & "con.nome As nomecons, "
                strSql = strSql & "nf.valortot, "
                strSql = strSql & "nf.dataem As dataemissao, "
                ' The first half returns invoices that have no temp-table row at all, so there is
                ' no JSON to show, and a fixed message fills both JSON columns.
                strSql = strSql & "'NF3e ainda nao gerada!' As jsondadossefaz, "
                strSql = strSql & "'NF3e ainda nao gerada!' As jsondadossefaz_ori, "
                strSql = strSql & "'A' As grupo "
                strSql = strSql & "From nf nf "
                strSql = strSql & "Inner Join consum con On nf.cons_id = con.consreg "
                strSql = strSql & "Where 1 = 1 "
                ' An invoice counts as present only when both numnf and the reference month match
                ' a temp-table row.
                strSql = strSql & "And Not Exists (Select 1 From temp_fatura_nf3e_a nfa Where nf.numnf = nfa.numnf And nf.mesano_ref = nfa.mesanoref) "
                strSql = strSql & "And nf.mesano_ref = '" & vMesAno & "' "
                strSql = strSql & "And nf.flgst <> 'C' "
                ' For the company whose global code is ALNETO, only invoices with UF 'RJ' are
                ' listed; the same filter is repeated in the second half so both halves apply it.
                If gstrEmpresa_Sigla = "ALNETO" Then
                    strSql = strSql & "And nf.UF = 'RJ' "
                End If
                strSql = strSql & "And nf.grupo = 'A' " & vbNewLine
                ' UNION removes duplicate rows; the halves cannot overlap, because one requires
                ' the temp-table row to be missing and the other requires it to exist.
                strSql = strSql & "UNION " & vbNewLine
                strSql = strSql & "Select Distinct "
                strSql = strSql & "nf.numnf as id, "
                strSql = strSql & "Concat(nf.zona, '.', nf.livro, '.', nf.conta) as zlc, "
                strSql = strSql & "nf.numnf, "
                strSql = strSql & "con.nome As nomecons, "
                strSql = strSql & "nf.valortot, "
                strSql = strSql & "nf.dataem As dataemissao, "
                ' The second half returns invoices that are in the temp table with enviadonf3e =
                ' 0; a null JSON value is replaced with a message saying it was not sent.
                strSql = strSql & "Ifnull(nfa.jsondadossefaz,'NF3e não enviada ao Sefaz!') As jsondadossefaz, "
                strSql = strSql & "Ifnull(nfa.jsondadossefaz_ori,'NF3e não enviada ao Sefaz!') As jsondadossefaz_ori, "
                strSql = strSql & "'A' As grupo "
                strSql = strSql & "From nf nf "
                strSql = strSql & "Inner Join consum con On nf.cons_id = con.consreg "
                strSql = strSql & "Inner Join temp_fatura_nf3e_a nfa On nf.numnf = nfa.numnf And nf.mesano_ref = nfa.mesanoref And nfa.enviadonf3e = 0 "
                strSql = strSql & "Where 1 = 1 "
                strSql = strSql & "And nf.mesano_ref = '" & vMesAno & "' "
                strSql = strSql & "And nf.flgst <> 'C' "
                If gstrEmpresa_Sigla = "ALNETO" Then
                    strSql = strSql & "And nf.UF = 'RJ' "
                End If
                strSql = strSql & "And nf.grupo = 'A' " & vbNewLine
                ' This Order By sorts the combined result of both halves, using the output column
                ' names.
                strSql = strSql & "Order By grupo, numnf "
                '----------' GRUPO A ' ----------------------'
            Else
                '----------' GRUPO B ' ----------------------'
                strSql = strSql & "Select Distinct "
                strSql = strSql & "nf.numnf as id, "
                strSql = strSql & "Concat(nf.zona, '.', nf.livro, '.', nf.conta) as zlc, "
                strSql = strSql & "nf.numnf, "
                strSql = strSql & "con.nome As nomecons, "
                strSql = strSql & "nf.valortot, "
                strSql = strSql & "nf.dataem As dataemissao, "
                strSql = strSql & "'NF3e ainda nao gerada!' As jsondadossefaz, "
                strSql = strSql & "'NF3e ainda nao gerada!' As jsondadossefaz_ori, "
                strSql = strSql & "'B' As grupo "
                strSql = strSql & "From nf nf "
                strSql = strSql & "Inner Join consum con On nf.cons_id = con.consreg "
                strSql = strSql & "Where 1 = 1 "
                ' Same absence test as group A, checked against the group B temp table.
                strSql = strSql & "And Not Exists (Select 1 From temp_fatura_nf3e_b nfa Where nf.numnf = nfa.numnf And nf.mesano_ref = nfa.mesanoref) "
                strSql = strSql & "And nf.mesano_ref = '" & vMesAno & "' "
                strSql = strSql & "And nf.flgst <> 'C' "
                If gstrEmpresa_Sigla = "ALNETO" Then
                    strSql = strSql & "And nf.UF = 'RJ' "
                End If
                strSql = strSql & "And nf.grupo = 'B' " & vbNewLine
                strSql = strSql & "UNION " & vbNewLine
                strSql = strSql & "Select Distinct "
                strSql = strSql & "nf.numnf as id, "
                strSql = strSql & "Concat(nf.zona, '.', nf.livro, '.', nf.conta) as zlc, "
                strSql = strSql & "nf.numnf, "
                strSql = strSql & "con.nome As nomecons, "
                strSql = strSql & "nf.valortot, "
                strSql = strSql & "nf.dataem As dataemissao, "
                strSql = strSql & "Ifnull(nfa.jsondadossefaz,'NF3e não enviada ao Sefaz!') As jsondadossefaz, "
                strSql = strSql & "Ifnull(nfa.jsondadossefaz_ori,'NF3e não enviada ao Sefaz!') As jsondadossefaz_ori, "
                strSql = strSql & "'B' As grupo "
                strSql = strSql & "From nf nf "
                strSql = strSql & "Inner Join consum con On nf.cons_id = con.consreg "
                strSql = strSql & "Inner Join temp_fatura_nf3e_b nfa On nf.numnf = nfa.numnf And nf.mesano_ref = nfa.mesanoref And nfa.enviadonf3e = 0 "
                strSql = strSql & "Where 1 = 1 "
                strSql = strSql & "And nf.mesano_ref = '" & vMesAno & "' "
                strSql = strSql & "And nf.flgst <> 'C' "
                If gstrEmpresa_Sigla = "ALNETO" Then
                    strSql = strSql & "And nf.UF = 'RJ' "
                End If
                strSql = strSql & "And nf.grupo = 'B' " & vbNewLine
                strSql = strSql & "Order By grupo, numnf "
                '----------' GRUPO B ' ----------------------'
            End If

            ' The SQL text travels in QUERY_NAME, and the repository's Consultar returns the
            ' result as a DataTable.
            GerTmpEN.QUERY_NAME = strSql
            dsDados = GerTmpBLL.Consultar(GerTmpEN)

            lblInfo.Text = "Aguarde, gerando a consulta..."
            ' DoEvents lets the label repaint before the loop keeps the UI thread busy.
            System.Windows.Forms.Application.DoEvents()

            ' The first call passes 0 and the total row count; inside the loop each call passes 1
            ' and 0.
            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dsDados.Rows.Count, "")

            If dsDados.Rows.Count > 0 Then
                For Each drRow As DataRow In dsDados.Rows
                    ' Sub-items are added in a fixed order: item text is id, then zlc (1), numnf
                    ' (2), nomecons (3), valortot (4), dataemissao (5), jsondadossefaz (6),
                    ' jsondadossefaz_ori (7). PreencherValoresList reads them by these positions,
                    ' so reordering here changes what the details frame shows.
                    lvwNF3ePendente.Items.Add(drRow("id"))
                    ' A DBNull value is shown as an empty string; otherwise the column value is
                    ' added as it is.
                    lvwNF3ePendente.Items(lvwNF3ePendente.Items.Count - 1).SubItems.Add(IIf(IsDBNull(drRow("zlc")), "", drRow("zlc")))
                    lvwNF3ePendente.Items(lvwNF3ePendente.Items.Count - 1).SubItems.Add(IIf(IsDBNull(drRow("numnf")), "", drRow("numnf")))
                    lvwNF3ePendente.Items(lvwNF3ePendente.Items.Count - 1).SubItems.Add(IIf(IsDBNull(drRow("nomecons")), "", drRow("nomecons")))
                    lvwNF3ePendente.Items(lvwNF3ePendente.Items.Count - 1).SubItems.Add(IIf(IsDBNull(drRow("valortot")), "", drRow("valortot")))
                    lvwNF3ePendente.Items(lvwNF3ePendente.Items.Count - 1).SubItems.Add(IIf(IsDBNull(drRow("dataemissao")), "", drRow("dataemissao")))
                    lvwNF3ePendente.Items(lvwNF3ePendente.Items.Count - 1).SubItems.Add(IIf(IsDBNull(drRow("jsondadossefaz")), "", drRow("jsondadossefaz")))
                    lvwNF3ePendente.Items(lvwNF3ePendente.Items.Count - 1).SubItems.Add(IIf(IsDBNull(drRow("jsondadossefaz_ori")), "", drRow("jsondadossefaz_ori")))
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next drRow

            Else
                ' With no rows, the list stays empty after the earlier Clear, the cursor is
                ' restored and the method exits early.
                MsgBox("Nenhuma fatura localizada.", vbCritical + vbOKOnly, "Faturamento.Net")
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ' Err.Description carries the message of the exception caught here.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Consultar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' True shows the details frame and disables the list, the close button and the reference and
    ''' group frames; False does the opposite. btnConsultar is not changed in either case.
    ''' </summary>
    Private Sub SetaFrameDados(ByVal modo As Boolean)

        Try
            'Se o frame eh habilitado, os demais nao sao e vice-versa
            frameDados1.Enabled = modo
            frameDados1.Visible = modo

            If modo = True Then
                lvwNF3ePendente.Enabled = False
                btn_Fechar.Enabled = False
                fmeReferencia.Enabled = False
                fmeGrupo.Enabled = False
            ElseIf modo = False Then
                lvwNF3ePendente.Enabled = True
                btn_Fechar.Enabled = True
                fmeReferencia.Enabled = True
                fmeGrupo.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaFrameDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmConsultaNF3ePendente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The form starts with the details frame hidden and the list usable.
        SetaFrameDados(False)
    End Sub

    ''' <summary>
    ''' Returns from the details frame to the list.
    ''' </summary>
    Private Sub lCancel()
        Try
            SetaFrameDados(False)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lCancel", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scans the list items for the one whose text equals the given id. If several items share that
    ''' id, the last match fills the boxes. The frame is shown even if nothing matched, and the
    ''' boxes then keep their previous values.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)

        vCodigo = Items
        Dim lvwItem As ListViewItem

        Try
            For Each lvwItem In lvwNF3ePendente.Items
                If lvwItem.Text = vCodigo Then
                    txtZLC.Text = lvwItem.SubItems(1).Text
                    txtNF.Text = lvwItem.SubItems(2).Text
                    ' Sub-item 6 is the jsondadossefaz column, which holds either the stored JSON
                    ' or one of the query's status messages.
                    txtMensagem.Text = lvwItem.SubItems(6).Text
                End If
            Next
            lvwItem = Nothing
            SetaFrameDados(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closes only the details frame, not the form.
    ''' </summary>
    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Try
            lCancel()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCancelar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwNF3ePendente_ColumnClick(eventSender As Object, eventArgs As ColumnClickEventArgs) Handles lvwNF3ePendente.ColumnClick
        Dim ch As ColumnHeader = lvwNF3ePendente.Columns(eventArgs.Column)

        Try
            ' Each header click installs a new comparer for the clicked column and sorts again.
            lvwNF3ePendente.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)

            lvwNF3ePendente.Sort()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwNF3ePendente_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwNF3ePendente_DoubleClick(sender As Object, e As EventArgs) Handles lvwNF3ePendente.DoubleClick
        Try
            ' The Count check keeps an empty list from opening the details frame.
            If lvwNF3ePendente.Items.Count > 0 Then
                ' Trim removes surrounding spaces from the focused item's text before it is passed
                ' on.
                lEdit(Me.lvwNF3ePendente.FocusedItem.Text.Trim)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwNF3ePendente_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the id and passes it to PreencherValoresList, which loads it into the details frame.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
