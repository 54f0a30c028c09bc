' Shows the database's audit views and lets the user browse the rows of one of them. On load,
' lAtualizaListBox fills two parallel list boxes, one with each view's comment from
' PegaComentarioTabela and one with the view's name, so that the same index in each refers to the
' same view. Choosing a comment selects the matching name, fills cmbCampos with that view's
' columns and loads its rows. lQueryDados builds a SELECT from the column list, with an optional
' equality filter. lAtualizaList runs that SELECT and fills the ListView.
Imports System.Data
Imports System.Linq
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmVisAuditoriaTabelas

    Private Sub frmVisAuditoriaTabelas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            lAtualizaListBox()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lsbComentarios_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lsbComentarios.SelectedIndexChanged
        Try
            ' The name list is hidden behind the comments by index alone, so this only picks the
            ' right view while both lists were filled in the same order.
            lsbTabelas.SelectedIndex = lsbComentarios.SelectedIndex
            ' Emptying txtFiltro first means the new view loads without a WHERE clause, so the
            ' previous view's filter is never applied to a different column list.
            lClear()
            PreencheCombobox(VB6.GetItemString(lsbTabelas, lsbTabelas.SelectedIndex))
            lAtualizaList(VB6.GetItemString(lsbTabelas, lsbTabelas.SelectedIndex))
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Unlike a selection change, this keeps the current filter text and chosen column, so
            ' the same view is queried again with the filter applied.
            lsbTabelas.SelectedIndex = lsbComentarios.SelectedIndex
            lAtualizaList(VB6.GetItemString(lsbTabelas, lsbTabelas.SelectedIndex))
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmVisAuditoriaTabelas_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Character code 27 is Escape, so pressing it closes the form through the same path as
            ' the close button.
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A code of 0 marks the key as handled so it is not processed further.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    'ListView -> preenchimento do cabeçalho e itens
    Private Sub lAtualizaList(ByVal astrTabela As String)
        Dim vFiltro As String
        Dim vCampo As String
        Dim vQuery As String
        Dim vUf

        Dim objFiltro As New entidadeConsultaAlteracoes
        Dim objDados As New repositorioConsultaAlteracoes
        Dim dt As DataTable

        ' Redrawing is suspended while headers and items are replaced. The Finally block resumes
        ' it even when the query or fill throws, and the exception then reaches the calling
        ' handler's message box.
        lvwDados.BeginUpdate()
        Try
            vCampo = String.Empty
            vFiltro = String.Empty
            ' A filter applies only when the text is not blank after trimming. The untrimmed text
            ' is what gets compared, against the column currently selected in cmbCampos.
            If Trim(txtFiltro.Text) <> String.Empty Then
                vFiltro = txtFiltro.Text
                vCampo = VB6.GetItemString(cmbCampos, cmbCampos.SelectedIndex)
            End If

            ' For example, a view vwx_auditoria with columns A and B and filter 7 on A gives
            ' SELECT `vwx_auditoria`.`A`, `vwx_auditoria`.`B` FROM `vwx_auditoria` WHERE `A` =
            ' '7'.
            vQuery = lQueryDados(vFiltro, astrTabela, vCampo)

            objFiltro.QUERY_NAME = vQuery
            dt = objDados.Select_1(objFiltro)

            ' Headers are rebuilt only when the columns change.
            If lvwDados.Columns.Count <> dt.Columns.Count OrElse Not lvwDados.Columns.Cast(Of ColumnHeader)().Select(Function(h) h.Text).SequenceEqual(dt.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)) Then
                lvwDados.Columns.Clear()
                For Each column As DataColumn In dt.Columns()
                    lvwDados.Columns.Add(column.ColumnName)
                Next
            End If


            ' The first column becomes the item text and the rest become subitems in column order,
            ' which lines up with the header order.
            lvwDados.Items.Clear()
            For Each row As DataRow In dt.Rows
                Dim lvItem As New ListViewItem(row(0).ToString)
                For x As Integer = 1 To dt.Columns.Count - 1
                    lvItem.SubItems.Add(row(x).ToString)
                Next
                lvwDados.Items.Add(lvItem)
            Next
            ' The header-based resize runs second, so its widths are the ones that remain.
            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
        Finally
            lvwDados.EndUpdate()
        End Try
    End Sub


    Private Sub lAtualizaListBox()
        Dim lEntidade As New entidadeConsultaAlteracoes
        Dim lRepositorio As New repositorioConsultaAlteracoes
        Dim vTabela As String
        Dim vComentario As String
        Dim objLista
        Try
            ' Both lists are cleared together so a reload cannot duplicate entries or shift one
            ' list's indexes against the other.
            lsbComentarios.Items.Clear()
            lsbTabelas.Items.Clear()

            With lEntidade
                .TABLE_SCHEMA = vMySqlDataBase
                .TABLE_NAME = "vw%_auditoria%"
            End With

            objLista = lRepositorio.Select(lEntidade)
            If objLista.Count > 0 Then
                For Each lEntidade In objLista
                    ' A DBNull name becomes an empty string rather than failing the whole load.
                    vTabela = Trim(IIf(IsDBNull(lEntidade.TABLE_NAME) = True, "", lEntidade.TABLE_NAME))
                    vComentario = PegaComentarioTabela(vTabela)
                    lsbComentarios.Items.Add(vComentario)
                    lsbTabelas.Items.Add(vTabela)
                Next
            End If

        Catch ex As Exception
            ' The exception is rethrown so the Load handler's message box reports it.
            Throw
        End Try
    End Sub


    Private Sub PreencheCombobox(ByVal astrTabela As String)

        Try
            Dim objRepositorio As New repositorioConsultaAlteracoes
            Dim objListaEntidade As New List(Of entidadeConsultaAlteracoes)
            Dim objFiltro As New entidadeConsultaAlteracoes

            With objFiltro
                .TABLE_SCHEMA = vMySqlDataBase
                .TABLE_NAME = astrTabela
            End With

            ' The same Select_3 lookup also supplies the SELECT column list in lQueryDados, so the
            ' combo offers exactly the columns being queried.
            objListaEntidade = objRepositorio.Select_3(objFiltro)

            cmbCampos.DataSource = objListaEntidade
            cmbCampos.DisplayMember = "COLUMN_NAME"

        Catch ex As Exception
        End Try

    End Sub

    Private Function PegaComentarioTabela(ByVal astrTabela As String) As String
        Dim vTabela As String
        Dim vComentario As String


        Dim objFiltro As New entidadeConsultaAlteracoes
        Dim objDados As New repositorioConsultaAlteracoes
        Dim objLista
        Try
            vComentario = String.Empty

            ' The comment is looked up on the base table name. For example,
            ' Mid("vwclientes_auditoria", 3) gives "clientes_auditoria", and removing "_auditoria"
            ' leaves "clientes".
            vTabela = Replace(Mid(astrTabela, 3), "_auditoria", "")
            With objFiltro
                .TABLE_SCHEMA = vMySqlDataBase
                .TABLE_NAME = vTabela
            End With
            objLista = objDados.Select_2(objFiltro)
            If objLista.Count > 0 Then
                ' If several rows come back, the comment from the last row is the one kept.
                For Each objFiltro In objLista
                    vComentario = (Trim(IIf(IsDBNull(objFiltro.TABLE_COMMENT) = True, "", objFiltro.TABLE_COMMENT)))
                Next
            End If
            PegaComentarioTabela = vComentario

        Catch ex As Exception
            ' On any error the entry gets an empty comment, but it is still added, so both lists
            ' stay aligned.
            PegaComentarioTabela = String.Empty
        End Try
    End Function

    Private Function lQueryDados(ByVal pFiltro As String, ByVal pTabela As String, ByVal pCampo As String) As String
        Dim SQLString As String
        Dim objFiltro As New entidadeConsultaAlteracoes
        Dim objDados As New repositorioConsultaAlteracoes
        Dim objLista
        Try
            SQLString = String.Empty

            SQLString = SQLString & "SELECT "

            With objFiltro
                .TABLE_SCHEMA = vMySqlDataBase
                .TABLE_NAME = pTabela
            End With

            objLista = objDados.Select_3(objFiltro)

            For Each objFiltro In objLista
                ' Each column is qualified with the view name and wrapped in backticks.
                SQLString = SQLString & "`" & pTabela & "`.`" & objFiltro.COLUMN_NAME & "`, "
            Next
            ' This cuts off the trailing ", " left by the last column.
            SQLString = Microsoft.VisualBasic.Left(SQLString, Len(SQLString) - 2) & vbNewLine
            SQLString = SQLString & "  FROM `" & pTabela & "` " & vbNewLine

            'Filtro de pesquisa
            If Len(pFiltro) > 0 Then
                ' Backticks in the column name are doubled, and backslashes and quotes in the
                ' filter are escaped, so the filter stays inside a single MySQL string literal.
                ' The match is exact equality, not a partial search.
                SQLString = SQLString & " WHERE `" & Replace(pCampo, "`", "``") & "` = '" & Replace(Replace(pFiltro, "\", "\\"), "'", "''") & "' "
            End If

            lQueryDados = SQLString

        Catch ex As Exception
        End Try
    End Function

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClear()
        Try
            ' The binding is removed before clearing, because WinForms does not allow Items to be
            ' changed while a DataSource is set.
            cmbCampos.DataSource = Nothing
            cmbCampos.Items.Clear()
            txtFiltro.Text = String.Empty
        Catch ex As Exception
        End Try
    End Sub
End Class
