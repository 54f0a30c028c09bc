' A search dialog for any table: the calling form passes a table name to SetParametros, the dialog
' lists that table's columns, and the user builds a WHERE filter one token at a time, choosing
' field, operator, value and connector. cmdPesquisar_Click finds the key columns, builds a SELECT
' over every column through lQueryDados, and fills the result grid. Double-clicking a row matches
' it by its leading columns and sends the key column values back to the caller through
' vfrmOld.SetaCodigo, then closes. The stage counter vPassos decides which controls are enabled,
' and AdionaFiltro advances it. SetParametros must run before the form is used, and a search must
' run before a row can be picked, because the search fills vtQtdKey and vColKey.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports System.Windows.Forms
Imports System.Configuration

Friend Class frmLocalizadorGeral
    Inherits System.Windows.Forms.Form

    'VARIAVEIS PARA USO NESTE FORM
    Private mItem As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Key strings of the last picked field item and data row; lEditCampos and lEditDados overwrite
    ''' them on every pick, so they only hold the most recent selection.
    ''' </summary>
    Private vCodigo, vCodigo_1, vCodigo_2, vCodigo_3, vCodigo_4 As String

    ''' <summary>
    ''' vCampo holds the column name the last field pick resolved to. vTabela is the table passed to
    ''' SetParametros and drives every metadata lookup and the FROM clause. vOrdena is appended
    ''' verbatim after the WHERE clause, so it must carry its own leading space and ORDER BY
    ''' keyword.
    ''' </summary>
    Private vCampo, vTabela, vOrdena As String
    ''' <summary>
    ''' Running counter that AddListItemCampos turns into each field item's key, so the first column
    ''' gets key "1", the second "2", and so on; CarregarGridCampos resets it to 0 before each
    ''' reload.
    ''' </summary>
    Private i As Integer
    ''' <summary>
    ''' Current stage of filter building: 1 field, 2 operator, 3 value, 4 connector. AdionaFiltro
    ''' advances it and wraps 4 back to 1, and LigDesControlesFiltros enables only the controls for
    ''' this stage.
    ''' </summary>
    Private vPassos As Short
    ''' <summary>
    ''' Number of key columns found by the last search; the row-pick routines act only when it is 1
    ''' to 4.
    ''' </summary>
    Private vtQtdKey As Short
    ''' <summary>
    ''' 1-based ordinal positions of the key columns in the table's column order, filled by
    ''' cmdPesquisar_Click. Indexes run 0 to 10, and only the first four are read.
    ''' </summary>
    Private vColKey(10) As Short

    Private Sub frmLocalizadorGeral_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Starting at stage 1 means only the field list is enabled when the form opens.
        Try
            'INICIALIZAÇÕES
            vPassos = 1
            'SETAR O FOCO DO CONTROL
            LigDesControlesFiltros()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwCampos_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwCampos.ColumnClick
        Dim col As System.Windows.Forms.ColumnHeader
        col = lvwCampos.Columns.Item(eventArgs.Column)

        'Define a coluna a ser ordenada
        Try
            ' Replaces any earlier comparer with one keyed on the clicked column index, then
            ' re-sorts the items.
            lvwCampos.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column)
            lvwCampos.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwCampos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwCampos.DoubleClick
        Try
            If lvwCampos.Items.Count > 0 Then
                ' The focused item's Name is the key AddListItemCampos gave it, its 1-based
                ' position. lEditCampos resolves that key to a column name in vCampo, which is
                ' then appended as the stage-1 token.
                lEditCampos((lvwCampos.FocusedItem.Name.Trim))
                AdionaFiltro(" " & vCampo)
                ' Searching stays disabled until cmdValor_Click supplies a value or lClear resets
                ' the filter, so a filter ending in a bare field is not run from here.
                cmdPesquisar.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwDados_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDados.ColumnClick
        Dim col As System.Windows.Forms.ColumnHeader
        col = lvwDados.Columns.Item(eventArgs.Column)
        'Define a coluna a ser ordenada
        Try
            lvwDados.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column)
            lvwDados.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwDados_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwDados.DoubleClick
        Try
            If lvwDados.Items.Count > 0 Then
                ' Passes the first vtQtdKey column texts of the focused row in display order; only
                ' the first is trimmed. With no key column found (0) or more than four, nothing
                ' happens.
                Select Case vtQtdKey
                    Case 1
                        lEditDados((lvwDados.FocusedItem.Text.Trim))
                    Case 2
                        lEditDados((lvwDados.FocusedItem.Text.Trim), ((lvwDados.FocusedItem.SubItems.Item(1)).Text))
                    Case 3
                        lEditDados((lvwDados.FocusedItem.Text.Trim), ((lvwDados.FocusedItem.SubItems.Item(1)).Text), ((lvwDados.FocusedItem.SubItems.Item(2)).Text))
                    Case 4
                        lEditDados((lvwDados.FocusedItem.Text.Trim), ((lvwDados.FocusedItem.SubItems.Item(1)).Text), ((lvwDados.FocusedItem.SubItems.Item(2)).Text), ((lvwDados.FocusedItem.SubItems.Item(3)).Text))
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each operator and connector button appends its own caption, preceded by a space, through
    ''' AdionaFiltro, which also advances the stage.
    ''' </summary>
    Private Sub cmdDiferente_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDiferente.Click
        Try
            AdionaFiltro(" " & cmdDiferente.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdE.Click
        Try
            AdionaFiltro(" " & cmdE.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdEntre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEntre.Click
        Try
            AdionaFiltro(" " & cmdEntre.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdIgual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIgual.Click
        Try
            AdionaFiltro(" " & cmdIgual.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLike_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLike.Click
        Try
            ' LIKE is written as a literal rather than the button caption; cmdValor_Click looks
            ' for this word at the end of the filter to decide whether to wrap the value in %
            ' wildcards.
            AdionaFiltro(" LIKE ")
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLimpar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLimpar.Click
        Try
            lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdMaior_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMaior.Click
        Try
            AdionaFiltro(" " & cmdMaior.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdMaiorIgual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMaiorIgual.Click
        Try
            AdionaFiltro(" " & cmdMaiorIgual.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdMenor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMenor.Click
        Try
            AdionaFiltro(" " & cmdMenor.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdMenorIgual_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMenorIgual.Click
        Try
            AdionaFiltro(" " & cmdMenorIgual.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdOu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOu.Click
        Try
            AdionaFiltro(" " & cmdOu.Text)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdParAbre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParAbre.Click
        Try
            ' Parentheses are appended directly, without a leading space and without AdionaFiltro,
            ' so they do not advance vPassos and can be inserted at any stage.
            txtFiltro.Text = txtFiltro.Text & cmdParAbre.Text
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdParFecha_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdParFecha.Click
        Try
            txtFiltro.Text = txtFiltro.Text & cmdParFecha.Text
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdValor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdValor.Click
        Try
            ' Backslashes and single quotes are doubled before the value goes between quotes.
            ' Example: O'Brien becomes O''Brien, and C:\x becomes C:\\x.
            Dim vValor As String = Replace(Replace(txtValor.Text, "\", "\\"), "'", "''")
            ' Trim drops the trailing space that cmdLike_Click leaves after LIKE, so the filter
            ' ends in those four letters. For the value ana the appended text is then '%ana%'.
            If Strings.Right(Trim(txtFiltro.Text), 4) = "LIKE" Then
                AdionaFiltro(" '%" & vValor & "%' ")
            Else
                Dim vNumero As Decimal
                ' Under the invariant culture, with only a leading sign and a decimal point
                ' allowed, -12.5 parses and is appended bare, while 12,5 or 1 000 fail and are
                ' quoted as text. The bare case uses the original text, which parsing has shown
                ' holds no quote.
                If Decimal.TryParse(txtValor.Text, Globalization.NumberStyles.AllowLeadingSign Or Globalization.NumberStyles.AllowDecimalPoint, Globalization.CultureInfo.InvariantCulture, vNumero) Then
                    AdionaFiltro(" " & CStr((txtValor.Text)))
                Else
                    AdionaFiltro(" " & "'" & vValor & "' ")
                End If
            End If

            ' A value completes a comparison, so searching is re-enabled and focus moves to the
            ' search button. Meanwhile AdionaFiltro has moved the stage on to the connectors.
            cmdPesquisar.Enabled = True
            cmdPesquisar.Focus()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdPesquisar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPesquisar.Click

        Dim entidadeConsulta As New entidadeLocalizadorGeral
        Dim vEmAtualizacao As Boolean = False
        Dim repLocalizador As New repositorioLocalizadorGeral

        Try

            Dim vQtdReg As Short = 0
            Dim vFiltro As String
            Dim vSQL As String
            Dim lLixo As Object

            Dim dtbResultado_1 As DataTable

            ' USUARIOS and PERMISSAO_MENU take their schema from the table_selteza app setting;
            ' any other table uses gstrDBFatwin. The same choice is repeated in
            ' lAtualizaListCampos and lQueryDados.
            If vTabela.ToUpper = "USUARIOS" Then
                entidadeConsulta.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeConsulta.TABLE_NAME = vTabela
            ElseIf vTabela.ToUpper = "PERMISSAO_MENU" Then
                entidadeConsulta.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeConsulta.TABLE_NAME = vTabela
            Else
                entidadeConsulta.TABLE_SCHEMA = gstrDBFatwin
                entidadeConsulta.TABLE_NAME = vTabela
            End If

            ' Key positions are recomputed on every search, so a row pick uses the key layout of
            ' the current table. A column counts as a key when COLUMN_KEY is PRI or its name is
            ' exactly id, and a column that is both counts once. Example: columns codigo (PRI),
            ' loja (PRI), nome give vtQtdKey 2, vColKey(0)=1 and vColKey(1)=2.
            vtQtdKey = 0
            lLixo = repLocalizador.Select(entidadeConsulta)
            For Each mQtations As entidadeLocalizadorGeral In lLixo
                vQtdReg += 1
                If (mQtations.COLUMN_KEY = "PRI") Or (mQtations.COLUMN_NAME = "id") Then
                    vtQtdKey += 1
                    vColKey(vtQtdKey - 1) = vQtdReg
                End If
            Next

            ' Refresh paints the message at once, because the query runs on the UI thread before
            ' the form gets a chance to repaint.
            lblInformacao.Text = "Aguarde Pesquisando..."
            lblInformacao.Refresh()

            vQtdReg = 0
            vFiltro = String.Empty

            If Len(txtFiltro.Text) > 0 Then
                vFiltro = Trim(txtFiltro.Text)

                ' The E and OU connectors become AND and OR only outside quoted literals, so a
                ' value such as 'A E B' is kept intact. The BETWEEN replace is a plain Replace and
                ' also reaches inside literals.
                vFiltro = TrocaForaDeAspas(vFiltro, " E ", " AND ")
                vFiltro = TrocaForaDeAspas(vFiltro, " OU ", " OR ")
                vFiltro = Replace(vFiltro, " [ ] ", " BETWEEN ")
            End If

            vSQL = lQueryDados(vFiltro)

            entidadeConsulta.QUERY_NAME = vSQL
            entidadeConsulta.TABLE_NAME = (vTabela)

            ' The SELECT list comes from the same metadata listing used for vColKey, so the key
            ' ordinals line up with the columns of the returned table.
            dtbResultado_1 = repLocalizador.Select_1(entidadeConsulta)

            'OK pega resultado e joga no grid
            lvwDados.BeginUpdate()
            ' Records that BeginUpdate is active, so the Catch block can call EndUpdate and leave
            ' the grid able to redraw after a failure.
            vEmAtualizacao = True
            ' Headers are rebuilt only when the column count differs from the current grid; with
            ' an equal count the existing headers are kept as they are.
            If lvwDados.Columns.Count <> dtbResultado_1.Columns.Count Then
                lvwDados.Columns.Clear()
                For Each lcolunas As DataColumn In dtbResultado_1.Columns
                    lvwDados.Columns.Add(lcolunas.ColumnName)
                Next
            End If

            lvwDados.Items.Clear()

            Dim row As DataRow
            For Each row In dtbResultado_1.Rows

                ' The first column becomes the item text and the rest become subitems, so SubItems
                ' index n is result column n; DBNull values show as empty text.
                Dim lvi As ListViewItem = New ListViewItem(row(0).ToString)
                For iCol As Integer = 1 To dtbResultado_1.Columns.Count - 1
                    lvi.SubItems.Add(row(iCol).ToString)
                Next


                lvwDados.Items.Add(lvi)
                vQtdReg += 1
            Next

            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

            lvwDados.EndUpdate()
            vEmAtualizacao = False

            lblInformacao.Text = " Encontrado: " & vQtdReg & " registros."

        Catch ex As Exception
            ' Erro na pesquisa, caso for falo do BD ou filtro inválido
            If vEmAtualizacao Then lvwDados.EndUpdate()
            ' On failure the count label is emptied and only the generic message is shown.
            lblInformacao.Text = String.Empty
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Splitting on single quotes puts text outside literals at even indexes and text inside at odd
    ''' ones, so only even parts are replaced. Example: nome = 'A E B' E id = 1 splits into three
    ''' parts, and only parts 0 and 2 change, giving nome = 'A E B' AND id = 1. A doubled quote from
    ''' cmdValor_Click adds an empty part and keeps the parity.
    ''' </summary>
    Private Function TrocaForaDeAspas(ByVal pTexto As String, ByVal pDe As String, ByVal pPara As String) As String
        Dim vPartes() As String = pTexto.Split("'"c)
        For iParte As Integer = 0 To vPartes.Length - 1 Step 2
            vPartes(iParte) = Replace(vPartes(iParte), pDe, pPara)
        Next
        Return String.Join("'", vPartes)
    End Function

    Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
        Try
            With txtValor
                ' Selecting the whole text on entry lets a newly typed value replace the previous
                ' one.
                .SelectionStart = 0
                .SelectionLength = Convert.ToInt32(Len(.Text))
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtValor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        Dim keyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Enter (13) in the value box acts like the value button. The character is then
            ' written back unchanged.
            If keyAscii = 13 Then cmdValor_Click(cmdValor, New System.EventArgs())
            eventArgs.KeyChar = Chr(keyAscii)
            If keyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmLocalizadorGeral_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim keyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Keys mirror the stage buttons and fire only when that button is enabled, so a key
            ' pressed outside its stage adds nothing. = goes to cmdIgual, > to cmdMaior, < to
            ' cmdMenor, [ or ] to cmdEntre, * to cmdLike, and Esc (27) to cmdCancelar.
            If Trim(Chr(keyAscii)) = "=" Then
                If cmdIgual.Enabled = True Then cmdIgual_Click(cmdIgual, New System.EventArgs())
            ElseIf Trim(Chr(keyAscii)) = ">" Then
                If cmdMaior.Enabled = True Then cmdMaior_Click(cmdMaior, New System.EventArgs())
            ElseIf Trim(Chr(keyAscii)) = "<" Then
                If cmdMenor.Enabled = True Then cmdMenor_Click(cmdMenor, New System.EventArgs())
            ElseIf Trim(Chr(keyAscii)) = "[" Or Trim(Chr(keyAscii)) = "]" Then
                If cmdEntre.Enabled = True Then cmdEntre_Click(cmdEntre, New System.EventArgs())
            ElseIf Trim(Chr(keyAscii)) = "*" Then
                If cmdLike.Enabled = True Then cmdLike_Click(cmdLike, New System.EventArgs())
            Else
                If keyAscii = 27 Then
                    If cmdCancelar.Enabled = True Then cmdCancelar_Click(cmdCancelar, New System.EventArgs())
                End If
            End If
            eventArgs.KeyChar = Chr(keyAscii)
            If keyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " Rotinas CAMPOS"

    ''' <summary>
    ''' Chooses the schema the same way cmdPesquisar_Click does, fills the field list, and then
    ''' selects and focuses the first field.
    ''' </summary>
    Private Sub lAtualizaListCampos()

        Dim entidadeLocalizador As New entidadeLocalizadorGeral

        Try
            If vTabela.ToUpper = "USUARIOS" Then
                entidadeLocalizador.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizador.TABLE_NAME = vTabela
            ElseIf vTabela.ToUpper = "PERMISSAO_MENU" Then
                entidadeLocalizador.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizador.TABLE_NAME = vTabela
            Else
                entidadeLocalizador.TABLE_SCHEMA = gstrDBFatwin
                entidadeLocalizador.TABLE_NAME = vTabela
            End If
            CarregarGridCampos(entidadeLocalizador)

            ' With an empty list nothing is selected, which avoids touching an item 0 that does
            ' not exist.
            If lvwCampos.Items.Count <> 0 Then
                lvwCampos.Focus()
                lvwCampos.Items.Item(0).Selected = True
                lvwCampos.FocusedItem = lvwCampos.Items.Item(0)
                lvwCampos.Items.Item(0).EnsureVisible()
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Sub PrepararListViewCampos()

        Try
            lvwCampos.Items.Clear()
            lvwCampos.Columns.Clear()
            ' Clearing both items and headers first means each call starts from an empty
            ' two-column list.
            lvwCampos.Columns.Add(String.Empty, "Campo", 50)
            lvwCampos.Columns.Add(String.Empty, "Descrição", 50)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub CarregarGridCampos(ByRef objLocalizadorGeral As entidadeLocalizadorGeral)

        Dim repLocalizador As New repositorioLocalizadorGeral

        Try
            PrepararListViewCampos()

            ' Resetting the counter makes item keys restart at 1 for every reload.
            i = 0
            For Each mQtations In repLocalizador.Select(objLocalizadorGeral)
                ' mItem is only a scratch reference; AddListItemCampos stores each new item in it
                ' by reference.
                AddListItemCampos(mItem, mQtations)
            Next

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub AddListItemCampos(ByRef xItem As System.Windows.Forms.ListViewItem, ByRef objLocalizadorGeral As entidadeLocalizadorGeral)

        Try
            i += 1

            ' This overload takes key, text and image key, so the item's Name is its 1-based
            ' position. The column name is stored as the text and again as subitem 1, which is
            ' where PreencherValoresListCampos reads it.
            xItem = lvwCampos.Items.Add((i).ToString, objLocalizadorGeral.COLUMN_NAME.ToString, String.Empty)

            ' An empty column name becomes a single space in the subitem.
            If String.IsNullOrEmpty(objLocalizadorGeral.COLUMN_NAME) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objLocalizadorGeral.COLUMN_NAME)
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub PreencherValoresListCampos(ByRef Items As String)
        Dim item As System.Windows.Forms.ListViewItem
        vCodigo = Items
        Try
            For Each item In lvwCampos.Items
                ' Matches on the key string, not the displayed text, and reads the column name
                ' from subitem 1. Example: key "3" yields the third field's name. When no item
                ' matches, vCampo keeps its earlier value.
                If item.Name = vCodigo Then vCampo = IIf(String.IsNullOrEmpty(item.SubItems.Item(1).Text), Space(1), (item.SubItems.Item(1)).Text)
            Next

            item = Nothing

        Catch ex As Exception
        End Try
    End Sub
    Private Sub lEditCampos(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresListCampos(vCodigo)
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Rotinas DADOS "
    'A partir daqui vem as rotinas auxiliares de edição é uma rotina diferenciada 
    'para para separar o codigo a ser pesquisado, usei código de 1 a 4 como pois
    'não sabia o númeroe xato de código que eventualmente seria usado.

    Private Sub PreencherValoresListDados(ByRef Items_1 As String, Optional ByVal Items_2 As String = "", Optional ByVal Items_3 As String = "", Optional ByVal Items_4 As String = "")

        Dim item As System.Windows.Forms.ListViewItem

        ' The row is found by comparing its first vtQtdKey columns with the passed values. The
        ' values handed to the caller are then read from the key positions stored in vColKey.
        vCodigo_1 = Items_1
        vCodigo_2 = Items_2
        vCodigo_3 = Items_3
        vCodigo_4 = Items_4

        Try

            ' vColKey holds 1-based ordinals, so subtracting 1 gives a SubItems index, and index 0
            ' is the item text itself. Example: vColKey(0)=1 gives vPosKey_1=0, the first column.
            ' Slots beyond the key count may give -1, but each case reads only the slots the last
            ' search filled.
            Dim vPosKey_1 As Integer = vColKey(0) - 1
            Dim vPosKey_2 As Integer = vColKey(1) - 1
            Dim vPosKey_3 As Integer = vColKey(2) - 1
            Dim vPosKey_4 As Integer = vColKey(3) - 1

            Select Case vtQtdKey
                Case 1
                    For Each item In lvwDados.Items
                        If item.Text = vCodigo_1 Then
                            ' The caller is re-enabled before SetaCodigo receives the table name
                            ' and key values, then this form closes and the caller is brought
                            ' forward, the same order lClose uses.
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, item.SubItems(vPosKey_1).Text)
                            Me.Close()
                            vfrmOld.BringToFront()
                        End If
                    Next
                Case 2
                    For Each item In lvwDados.Items
                        If item.Text = vCodigo_1 And (item.SubItems.Item(1)).Text = vCodigo_2 Then
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, item.SubItems(vPosKey_1).Text, item.SubItems(vPosKey_2).Text)
                            Me.Close()
                            vfrmOld.BringToFront()
                        End If
                    Next
                Case 3
                    For Each item In lvwDados.Items
                        If item.Text = vCodigo_1 And (item.SubItems.Item(1)).Text = vCodigo_2 And (item.SubItems.Item(2)).Text = vCodigo_3 Then
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, item.SubItems(vPosKey_1).Text, item.SubItems(vPosKey_2).Text, item.SubItems(vPosKey_3).Text)
                            Me.Close()
                            vfrmOld.BringToFront()
                        End If
                    Next
                Case 4
                    For Each item In lvwDados.Items
                        If item.Text = vCodigo_1 And (item.SubItems.Item(1)).Text = vCodigo_2 And (item.SubItems.Item(2)).Text = vCodigo_3 And (item.SubItems.Item(3)).Text = vCodigo_4 Then
                            vfrmOld.Enabled = True
                            vfrmOld.SetaCodigo(vTabela, item.SubItems(vPosKey_1).Text, item.SubItems(vPosKey_2).Text, item.SubItems(vPosKey_3).Text, item.SubItems(vPosKey_4).Text)
                            Me.Close()
                            vfrmOld.BringToFront()
                        End If
                    Next
            End Select

            item = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the picked values into the shared fields and forwards only as many as vtQtdKey says;
    ''' with a count outside 1 to 4 nothing happens.
    ''' </summary>
    Private Sub lEditDados(ByRef Item_1 As String, Optional ByVal Item_2 As String = "", Optional ByVal Item_3 As String = "", Optional ByVal Item_4 As String = "")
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
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SELECT listing every column of vTabela, each quoted with backticks and qualified by
    ''' the table, then FROM, the optional WHERE and the ordering. Example: table clientes with
    ''' columns id and nome and the filter nome = 'Ana' yields SELECT `clientes`.`id`,
    ''' `clientes`.`nome` FROM `clientes` WHERE nome = 'Ana' ORDER BY 1 ASC.
    ''' </summary>
    Private Function lQueryDados(ByVal pFiltro As String) As String

        Dim vSQL As String

        'LOCALIZADORES
        Dim entidadeLocalizador As New entidadeLocalizadorGeral
        Dim repLocalizador As New repositorioLocalizadorGeral

        Try
            vSQL = String.Empty
            vSQL &= "SELECT "

            ' The schema only steers the column lookup; the FROM clause names the table alone.
            If vTabela.ToUpper = "USUARIOS" Then
                entidadeLocalizador.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizador.TABLE_NAME = vTabela
            ElseIf vTabela.ToUpper = "PERMISSAO_MENU" Then
                entidadeLocalizador.TABLE_SCHEMA = ConfigurationManager.AppSettings("table_selteza")
                entidadeLocalizador.TABLE_NAME = vTabela
            Else
                entidadeLocalizador.TABLE_SCHEMA = gstrDBFatwin
                entidadeLocalizador.TABLE_NAME = vTabela
            End If
            For Each mQtations As entidadeLocalizadorGeral In repLocalizador.Select(entidadeLocalizador)
                vSQL &= "`" & vTabela & "`.`" & mQtations.COLUMN_NAME & "`, "
            Next
            ' Drops the trailing comma and space left after the last column.
            vSQL = Strings.Left(vSQL, (Len(vSQL) - 2)) & vbCrLf
            vSQL &= "  FROM `" & vTabela & "` " & vbCrLf

            If Len(pFiltro) > 0 Then
                vSQL &= " WHERE " & pFiltro
            End If

            ' Necessitei colocar esta cláusula para quando precisar ordenar uma visão
            ' caso contrário ao visão será ordenada, mas o próprio componente foge da ordenação
            If vOrdena <> "" Then
                vSQL &= vOrdena
            Else
                ' Without a custom order, the rows are sorted ascending by the first selected
                ' column.
                vSQL &= " ORDER BY 1 ASC "
            End If

            lQueryDados = vSQL

        Catch ex As Exception
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Each control group is enabled only in its own stage, so one group is active at a time. Focus
    ''' goes to the value box first, then the field list, then cmdIgual, whichever is enabled and
    ''' visible. In stage 4 none of them qualifies, so focus is left where it was.
    ''' </summary>
    Private Sub LigDesControlesFiltros()
        Try
            lvwCampos.Enabled = vPassos = 1

            cmdMenor.Enabled = vPassos = 2
            cmdMaior.Enabled = vPassos = 2
            cmdMenorIgual.Enabled = vPassos = 2
            cmdMaiorIgual.Enabled = vPassos = 2
            cmdIgual.Enabled = vPassos = 2
            cmdDiferente.Enabled = vPassos = 2
            cmdEntre.Enabled = vPassos = 2
            cmdLike.Enabled = vPassos = 2

            txtValor.Enabled = vPassos = 3
            cmdValor.Enabled = vPassos = 3

            cmdE.Enabled = vPassos = 4
            cmdOu.Enabled = vPassos = 4

            If txtValor.Enabled And txtValor.Visible Then
                txtValor.Focus()
            ElseIf lvwCampos.Enabled And lvwCampos.Visible Then
                lvwCampos.Focus()
            ElseIf cmdIgual.Enabled And cmdIgual.Visible Then
                cmdIgual.Focus()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ' PARAMETROS DO FORMULÁRIO
    Public Sub SetParametros(ByVal astrTabela As String, ByVal astrNomeTitulo As String, ByVal afrmQuemChama As Form, Optional ByVal astrOrdena As String = "")
        ' Stores the table, title and ordering, disables the calling form until lClose or a row
        ' pick re-enables it, and loads the field list.
        Try
            vTabela = astrTabela
            Text = "Pesquisar: " & astrNomeTitulo
            vfrmOld = afrmQuemChama
            vfrmOld.Enabled = False
            vOrdena = astrOrdena
            CarregaTabela()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Trims the ends of the filter before appending a token that brings its own leading space.
    ''' Example: at stage 2 the filter nome plus the token " =" gives nome =, and vPassos moves from
    ''' 2 to 3.
    ''' </summary>
    Private Sub AdionaFiltro(ByVal astrAuxiliar As String)
        Try
            Dim vAuxiliar As String = String.Empty

            vAuxiliar = Trim(txtFiltro.Text)
            vAuxiliar = Trim(vAuxiliar) & astrAuxiliar
            txtFiltro.Text = vAuxiliar

            vPassos = vPassos + 1
            ' After a connector (stage 4) the cycle returns to stage 1 for the next field.
            If vPassos > 4 Then vPassos = 1

            LigDesControlesFiltros()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CarregaTabela()
        Try
            lAtualizaListCampos()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClear()
        Try
            ' Clearing returns to stage 1 and re-enables search, so an empty filter searches the
            ' whole table.
            txtFiltro.Text = String.Empty
            vPassos = 1
            LigDesControlesFiltros()
            cmdPesquisar.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            ' The caller is re-enabled before this form closes, because SetParametros disabled it.
            vfrmOld.Enabled = True
            Me.Close()
            vfrmOld.BringToFront()
        Catch ex As Exception
        End Try
    End Sub

End Class
