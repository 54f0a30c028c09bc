' Implements a generic lookup dialog. SetParametros receives a table name, an optional column
' list, filter, ordering and grouping, and the calling form; it disables that caller and runs
' lLoadTable to lay out column headers. Each search reads the table's column metadata to record
' which columns are keys, builds SQL text through lQueryDados, and fills the list view with the
' rows returned for the criteria box. Double-clicking a row goes through lEditDados to
' PreencherValoresListDados, which hands the key values back to the caller via SetaCodigo,
' re-enables it and closes this form. The key count and key positions are shared form state, set
' by the last load or search.
Imports System.ComponentModel
Imports System.Configuration

Public Class frmPesquisaSimples
    ''' <summary>
    ''' Query settings stored by SetParametros and read by lQueryDados. An empty vColumn makes the
    ''' query list every column from metadata, and empty filter, group or order strings leave those
    ''' clauses out.
    ''' </summary>
    Dim vTabela, vColumn, vFilter, vOrderBy, vGroupBy As String
    ''' <summary>
    ''' Number of key columns found in the metadata during the last load or search; it decides how
    ''' many values a double-click reads and passes on, and only counts 1 to 4 are handled.
    ''' </summary>
    Dim vtQtdKey As Int16
    ''' <summary>
    ''' One-based metadata positions of the key columns, filled from index 0 up to vtQtdKey - 1; the
    ''' array has eleven slots, and unused slots stay zero.
    ''' </summary>
    Dim vColKey As Int16() = New Int16(10) {}
    Dim mItem As ListViewItem
    ''' <summary>
    ''' Values from the double-clicked row, written by lEditDados and again by
    ''' PreencherValoresListDados before rows are matched.
    ''' </summary>
    Dim vCodigo, vCodigo_1, vCodigo_2, vCodigo_3, vCodigo_4 As String
    ''' <summary>
    ''' Replaces the sorter with a comparer for the clicked column index and re-sorts the rows
    ''' already shown; no query is run.
    ''' </summary>
    Private Sub lvwDados_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDados.ColumnClick
        Dim ThisColumnHeader As System.Windows.Forms.ColumnHeader = lvwDados.Columns.Item(eventArgs.Column)
        Try
            lvwDados.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column)
            lvwDados.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: lvwDados_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Takes the first vtQtdKey displayed columns of the focused row as its identifying values,
    ''' trimming only the first; with no key, or more than four keys, nothing happens.
    ''' </summary>
    Private Sub lvwDados_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lvwDados.DoubleClick
        Try
            If lvwDados.Items.Count > 0 Then
                Select Case vtQtdKey
                    Case 1
                        lEditDados(lvwDados.FocusedItem.Text.Trim)
                    Case 2
                        lEditDados(lvwDados.FocusedItem.Text.Trim, lvwDados.FocusedItem.SubItems(1).Text)
                    Case 3
                        lEditDados(lvwDados.FocusedItem.Text.Trim, lvwDados.FocusedItem.SubItems(1).Text, lvwDados.FocusedItem.SubItems(2).Text)
                    Case 4
                        lEditDados(lvwDados.FocusedItem.Text.Trim, lvwDados.FocusedItem.SubItems(1).Text, lvwDados.FocusedItem.SubItems(2).Text, lvwDados.FocusedItem.SubItems(3).Text)
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: lvwDados_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        Try
            lSearch()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: btPesquisar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: btFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lSearch()

        Dim vTimer As DateTime = Now()
        Dim vTimerI As DateTime = DateTime.MinValue
        Dim vReturn As Int16
        Dim vQuery As String
        Dim qResults As Object
        Dim mRows As DataTable
        Dim entidadeLocalizadorGeral As New dalmera.ENTIDADE.entidadeLocalizadorGeral
        Dim repositorioLocalizadorGeral As New dalmera.BLL.Repositorio.repositorioLocalizadorGeral
        Try

            vReturn = 0

            ' Schema choice: USUARIOS and PERMISSAO_MENU use the table_selteza app setting,
            ' PLANO_CONTAS uses table_ctb, and any other table uses vMySqlDataBase. The same block
            ' appears in lLoadTable and lQueryDados, so all three must change together.
            If (vTabela.ToUpper = "USUARIOS") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ElseIf (vTabela.ToUpper = "PERMISSAO_MENU") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ElseIf (vTabela.ToUpper = "PLANO_CONTAS") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_ctb")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            Else
                entidadeLocalizadorGeral.TABLE_SCHEMA = vMySqlDataBase
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            End If

            qResults = repositorioLocalizadorGeral.Select(entidadeLocalizadorGeral)

            ' The count is reset so it reflects only this table. A column counts as a key if it is
            ' marked PRI or named id or num; e.g. metadata order (id, nome, num) gives vtQtdKey =
            ' 2 and vColKey = {1, 3}.
            vtQtdKey = 0
            For Each xCol As dalmera.ENTIDADE.entidadeLocalizadorGeral In qResults
                vReturn = vReturn + 1
                If xCol.COLUMN_KEY = "PRI" Or xCol.COLUMN_NAME = "id" Or xCol.COLUMN_NAME = "num" Then
                    vtQtdKey = vtQtdKey + 1
                    vColKey(vtQtdKey - 1) = Convert.ToInt32(vReturn)
                End If
            Next

            labelQtdeRegistros.Text = "Aguarde Pesquisando..."

            vReturn = 0

            vQuery = lQueryDados()

            entidadeLocalizadorGeral.QUERY_NAME = vQuery
            entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ' The criteria box is passed as the named value criterio, matching the @criterio
            ' placeholder that lQueryDados adds when the box is not empty.
            mRows = repositorioLocalizadorGeral.Select_1(entidadeLocalizadorGeral, New With {.criterio = txtCriterios.Text})

            ' Taken right after the query returns, so the reported time covers metadata reads,
            ' query building and execution, but not filling the list.
            vTimerI = Now()

            lvwDados.BeginUpdate()

            ' Headers are rebuilt only when the column count changes, so a result of the same
            ' width keeps the existing header texts.
            If Not lvwDados.Columns.Count = (mRows.Columns.Count) Then

                lvwDados.Columns.Clear()

                For Each xCol As DataColumn In mRows.Columns
                    lvwDados.Columns.Add(xCol.ColumnName)
                Next

            End If

            lvwDados.Items.Clear()

            ' Each DataRow becomes one item: data column 0 is the item text and columns 1 onward
            ' are subitems, so a SubItems index equals the data column index.
            For Each mRow As DataRow In mRows.Rows()
                Dim ListViewItem As New ListViewItem(mRow(0).ToString())
                For I As Integer = 1 To mRows.Columns.Count - 1
                    ListViewItem.SubItems.Add(mRow(I).ToString)
                Next
                lvwDados.Items.Add(ListViewItem)
                vReturn = vReturn + 1
            Next

            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            lvwDados.EndUpdate()

            ' Tick difference divided by 10000 is milliseconds. The colons in the pattern are
            ' literal, so the value shows as a zero-padded millisecond count; e.g. 1234 ms shows
            ' as 00:00:01:234.
            labelTempoPesquisa.Text = "Tempo: " & Format((CDbl(vTimerI.Ticks - vTimer.Ticks) / 10000), "00:00:00:000")
            labelQtdeRegistros.Text = vReturn & " registro(s) encontrado(s)."

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: lSearch", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same metadata and query steps as lSearch but clears the rows instead of filling
    ''' them, so the dialog opens with headers and key positions ready and an empty list.
    ''' </summary>
    Private Sub lLoadTable()

        Dim vReturn As Int16
        Dim vQuery As String
        Dim mResults As Object
        Dim vTableColumns As DataTable
        Dim entidadeLocalizadorGeral As New dalmera.ENTIDADE.entidadeLocalizadorGeral
        Dim repositorioLocalizadorGeral As New dalmera.BLL.Repositorio.repositorioLocalizadorGeral

        Try

            vReturn = 0

            If (vTabela.ToUpper = "USUARIOS") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ElseIf (vTabela.ToUpper = "PERMISSAO_MENU") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ElseIf (vTabela.ToUpper = "PLANO_CONTAS") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_ctb")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            Else
                entidadeLocalizadorGeral.TABLE_SCHEMA = vMySqlDataBase
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            End If

            mResults = repositorioLocalizadorGeral.Select(entidadeLocalizadorGeral)

            vtQtdKey = 0
            For Each xCol As dalmera.ENTIDADE.entidadeLocalizadorGeral In mResults
                vReturn = vReturn + 1
                If xCol.COLUMN_KEY = "PRI" Or xCol.COLUMN_NAME = "id" Or xCol.COLUMN_NAME = "num" Then
                    vtQtdKey = vtQtdKey + 1
                    vColKey(vtQtdKey - 1) = Convert.ToInt32(vReturn)
                End If
            Next

            vReturn = 0

            vQuery = lQueryDados()

            entidadeLocalizadorGeral.QUERY_NAME = vQuery
            entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ' Rows are fetched here but discarded; only the column set is used to build headers.
            vTableColumns = repositorioLocalizadorGeral.Select_1(entidadeLocalizadorGeral, New With {.criterio = txtCriterios.Text})

            lvwDados.BeginUpdate()

            If Not lvwDados.Columns.Count = (vTableColumns.Columns.Count) Then
                lvwDados.Columns.Clear()
                For Each xCol As DataColumn In vTableColumns.Columns
                    lvwDados.Columns.Add(xCol.ColumnName)
                Next
            End If

            lvwDados.Items.Clear()

            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            lvwDados.EndUpdate()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: lLoadTable", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Re-enables the caller before closing, since SetParametros disabled it.
    ''' </summary>
    Private Sub lClose()
        Try
            vfrmOld.Enabled = True
            Me.Close()
            vfrmOld.BringToFront()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the clicked row's values in the form fields and forwards as many of them as vtQtdKey
    ''' says to PreencherValoresListDados.
    ''' </summary>
    Private Sub lEditDados(ByRef Item_1 As String, Optional Item_2 As String = "", Optional Item_3 As String = "", Optional Item_4 As String = "")
        vCodigo_1 = Item_1
        vCodigo_2 = Item_2
        vCodigo_3 = Item_3
        vCodigo_4 = Item_4
        Try
            Select Case vtQtdKey
                Case 1
                    PreencherValoresListDados(vCodigo_1)
                Case 2
                    PreencherValoresListDados(vCodigo_1, vCodigo_2)
                Case 3
                    PreencherValoresListDados(vCodigo_1, vCodigo_2, vCodigo_3)
                Case 4
                    PreencherValoresListDados(vCodigo_1, vCodigo_2, vCodigo_3, vCodigo_4)
            End Select
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: lEditDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Finds rows whose first vtQtdKey columns equal the given values. For a match, it sends the
    ''' key-column texts and the table name to the caller's SetaCodigo, re-enables the caller,
    ''' closes this form and brings the caller forward.
    ''' </summary>
    Private Sub PreencherValoresListDados(ByRef Items_1 As String, Optional Items_2 As String = "", Optional Items_3 As String = "", Optional Items_4 As String = "")
        vCodigo_1 = Items_1
        vCodigo_2 = Items_2
        vCodigo_3 = Items_3
        vCodigo_4 = Items_4
        Try
            Dim lvwItem As ListViewItem
            ' vColKey holds one-based metadata positions, while SubItems index 0 is the item text,
            ' so subtracting 1 gives the list column; e.g. a key in position 3 reads SubItems(2).
            ' This lines up only when the SELECT list follows metadata order, as it does when
            ' vColumn is empty. Unused slots give -1, but each is read only in a case that needs
            ' it.
            Dim vcol1 As Integer = vColKey(0) - 1
            Dim vcol2 As Integer = vColKey(1) - 1
            Dim vcol3 As Integer = vColKey(2) - 1
            Dim vcol4 As Integer = vColKey(3) - 1
            Select Case vtQtdKey
                Case 1
                    For Each lvwItem In lvwDados.Items
                        If lvwItem.Text = vCodigo_1 Then
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, lvwItem.SubItems(vcol1).Text)
                            Me.Close()
                            vfrmOld.BringToFront()
                        End If
                    Next
                Case 2
                    For Each lvwItem In lvwDados.Items
                        If lvwItem.Text = vCodigo_1 And lvwItem.SubItems(1).Text = vCodigo_2 Then
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, lvwItem.SubItems(vcol1).Text, lvwItem.SubItems(vcol2).Text)
                            Me.Close()
                            vfrmOld.BringToFront()

                        End If
                    Next
                Case 3
                    For Each lvwItem In lvwDados.Items
                        If lvwItem.Text = vCodigo_1 And lvwItem.SubItems(1).Text = vCodigo_2 And lvwItem.SubItems(2).Text = vCodigo_3 Then
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, lvwItem.SubItems(vcol1).Text, lvwItem.SubItems(vcol2).Text, lvwItem.SubItems(vcol3).Text)
                            Me.Close()
                            vfrmOld.BringToFront()
                        End If
                    Next
                Case 4
                    For Each lvwItem In lvwDados.Items
                        If lvwItem.Text = vCodigo_1 And lvwItem.SubItems(1).Text = vCodigo_2 And lvwItem.SubItems(2).Text = vCodigo_3 And lvwItem.SubItems(3).Text = vCodigo_4 Then
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, lvwItem.SubItems(vcol1).Text, lvwItem.SubItems(vcol2).Text, lvwItem.SubItems(vcol3).Text, lvwItem.SubItems(vcol4).Text)
                            Me.Close()
                            vfrmOld.BringToFront()
                        End If
                    Next
            End Select
            lvwItem = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: PreencherValoresListDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the SQL text in this order: SELECT list, FROM with the table in backticks, WHERE 1 =
    ''' 1 so each optional clause can start with AND, then criteria, filter, GROUP BY and ORDER BY.
    ''' The column list must end with a line break, because the criteria clause reuses the text up
    ''' to that break.
    ''' </summary>
    Private Function lQueryDados() As String
        Dim vQuery As String
        Dim xResults As Object
        Dim entidadeLocalizadorGeral As New dalmera.ENTIDADE.entidadeLocalizadorGeral
        Dim repositorioLocalizadorGeral As New dalmera.BLL.Repositorio.repositorioLocalizadorGeral
        Try

            vQuery = String.Empty
            vQuery = vQuery & "SELECT "

            If (vTabela.ToUpper = "USUARIOS") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ElseIf (vTabela.ToUpper = "PERMISSAO_MENU") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            ElseIf (vTabela.ToUpper = "PLANO_CONTAS") Then
                entidadeLocalizadorGeral.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_ctb")
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            Else
                entidadeLocalizadorGeral.TABLE_SCHEMA = vMySqlDataBase
                entidadeLocalizadorGeral.TABLE_NAME = vTabela
            End If

            ' A caller-given column list is used as is. Otherwise each metadata column becomes
            ' `table`.`column`, and the final ", " is cut off with Left(..., Len - 2).
            If Not vColumn = "" Then
                vQuery = vQuery & vColumn & vbNewLine
            Else
                xResults = repositorioLocalizadorGeral.Select(entidadeLocalizadorGeral)
                For Each xCol As dalmera.ENTIDADE.entidadeLocalizadorGeral In xResults
                    vQuery = vQuery & "`" & vTabela & "`.`" & xCol.COLUMN_NAME & "`, "
                Next
                vQuery = Strings.Left(vQuery, Len(vQuery) - 2) & vbNewLine
            End If

            vQuery = vQuery & "  FROM `" & vTabela & "` " & vbNewLine

            vQuery = vQuery & " WHERE 1 = 1 "

            ' The criteria text is looked for, as a parameter, within any of the listed columns (the text between SELECT and the line break).
            If Not txtCriterios.Text = "" Then
                ' "SELECT " takes positions 1 to 7, so the list starts at 8 and its length is the
                ' line-break position minus 8; e.g. SELECT `t`.`a`, `t`.`b` has the break at 24
                ' and yields the 16-character list.
                vQuery = vQuery & " AND CONCAT_WS(' ', " & Mid(vQuery, 8, InStr(vQuery, vbNewLine) - 8) & ") LIKE CONCAT('%', @criterio, '%')"
            Else
                vQuery = vQuery & " "
            End If
            If Not vFilter = "" Then
                ' vFilter, vGroupBy and vOrderBy are inserted as raw SQL text, so they must be
                ' valid for this table and use its column names.
                vQuery = vQuery & " AND " & vFilter
            Else
                vQuery = vQuery & " "
            End If
            If Not vGroupBy = "" Then
                vQuery = vQuery & " GROUP BY " & vGroupBy
            Else
                vQuery = vQuery & " "
            End If
            If Not vOrderBy = "" Then
                vQuery = vQuery & " ORDER BY " & vOrderBy
            Else
                ' With no order given, rows are sorted by the first selected column.
                vQuery = vQuery & " ORDER BY 1 ASC "
            End If

            Return vQuery

        Catch ex As Exception
            ' Rethrown so that the calling lSearch or lLoadTable shows its own error message.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Entry point for callers, expected before any search since every query reads vTabela. The
    ''' caller stays disabled until lClose or a chosen row re-enables it. Optional parameters
    ''' default to empty, which lQueryDados treats as not given.
    ''' </summary>
    Public Sub SetParametros(ByVal astrTabela As String, ByVal astrNomeTitulo As String, ByVal afrmQuemChama As System.Windows.Forms.Form, Optional ByVal astrColumn As String = "", Optional ByVal astrFilter As String = "", Optional ByVal astrOrderBy As String = "", Optional ByVal astrGroupBy As String = "")
        Try
            vTabela = astrTabela
            Me.Text = "Pesquisar: " & astrNomeTitulo
            vfrmOld = afrmQuemChama
            vfrmOld.Enabled = False
            vColumn = astrColumn
            vFilter = astrFilter
            vOrderBy = astrOrderBy
            vGroupBy = astrGroupBy
            lLoadTable()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: SetParametros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
