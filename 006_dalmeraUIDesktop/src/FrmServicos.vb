''' <summary>
''' Shows service records in a ListView, one row per record. On load, CarregarGrid fills the list
''' with records matched against a filter holding only the current date. The Gerar button instead
''' queries the range picked in the two date pickers. Both paths rebuild the seven columns through
''' PrepararListView before AddListItem appends rows, so each row lines up with the layout. Escape
''' closes the form, Enter goes to moduleGlobal.TabEnter, and every method shows its own error box
''' instead of letting an exception escape.
''' </summary>
Friend Class FrmServicos
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Passed ByRef to AddListItem, so after a fill it holds the last row added.
    ''' </summary>
    Dim mItem As ListViewItem
    Dim vCodigo As String
    Dim vResp As Short

    Private Sub FrmServicos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Both pickers start at the current moment, time of day included, so pressing Gerar
            ' unchanged passes the same value as both bounds.
            Me.dtpInicial.Value = Date.Now
            Me.dtpFinal.Value = Date.Now

            Me.lAtualizaList()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmServicos_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwServicos_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwServicos.ColumnClick
        Dim ClickedCol As ColumnHeader = Me.lvwServicos.Columns(eventArgs.Column)

        Try
            ' A new comparer built from the clicked column index replaces the previous one, and
            ' Sort reorders the rows already loaded without querying again.
            Me.lvwServicos.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            Me.lvwServicos.Sort()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwServicos_ColumnClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnGerar_Click(sender As Object, e As EventArgs) Handles btnGerar.Click
        Try
            Me.PrepararListView()

            ' Items are cleared and columns rebuilt first, so repeated clicks replace the list
            ' rather than appending duplicates.
            For Each r As ENTIDADE.entidadeServicos In (New BLL.Repositorio.repositorioServicos).Select_3(Me.dtpInicial.Value, Me.dtpFinal.Value)
                Me.AddListItem(Me.mItem, r)
            Next

            ' The Integer count converts to Boolean: zero skips the block, so Items(0) is never
            ' touched on an empty list.
            If Me.lvwServicos.Items.Count Then
                Me.lvwServicos.Focus()
                Me.lvwServicos.Items(0).Selected = True
                Me.lvwServicos.FocusedItem = Me.lvwServicos.Items(0)
                Me.lvwServicos.Items(0).EnsureVisible()
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnGerar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try
            Me.lClose()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSair_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmServicos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' The pressed character becomes its numeric code: 27 is Escape, 13 is Enter.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try
            If KeyAscii = 27 Then
                Call cmdSair_Click(cmdSair, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call moduleGlobal.TabEnter(KeyAscii, eventArgs)
            End If

            ' Whatever code KeyAscii holds now is written back to the event; a value of 0 marks
            ' the key as handled, so the form swallows it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmServicos_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lAtualizaList()
        Try
            Dim objServicos As New ENTIDADE.entidadeServicos

            ' The filter object carries only DATA set to now; Select_2 receives it as is.
            objServicos.DATA = Date.Now

            Call CarregarGrid(objServicos)
            If Me.lvwServicos.Items.Count Then
                Me.lvwServicos.Focus()
                Me.lvwServicos.Items(0).Selected = True
                Me.lvwServicos.FocusedItem = Me.lvwServicos.Items(0)
                Me.lvwServicos.Items(0).EnsureVisible()
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub PrepararListView()
        Try
            Me.lvwServicos.Items.Clear()
            Me.lvwServicos.Columns.Clear()

            ' Add takes key, header text and width in pixels. The order here fixes the column
            ' indexes that AddListItem fills and that the sort comparer receives.
            Me.lvwServicos.Columns.Add(String.Empty, "Id", 50)
            Me.lvwServicos.Columns.Add(String.Empty, "Id do Serviço", 100)
            Me.lvwServicos.Columns.Add(String.Empty, "Nome", 250)
            Me.lvwServicos.Columns.Add(String.Empty, "Data", 100)
            Me.lvwServicos.Columns.Add(String.Empty, "Executado", 100)
            Me.lvwServicos.Columns.Add(String.Empty, "Quantidade Total", 100)
            Me.lvwServicos.Columns.Add(String.Empty, "Quantidade Executado", 180)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objServicos As ENTIDADE.entidadeServicos)
        Try
            Call PrepararListView()

            For Each r As ENTIDADE.entidadeServicos In (New BLL.Repositorio.repositorioServicos).Select_2(objServicos)
                Me.AddListItem(Me.mItem, r)
            Next

        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objServicos As ENTIDADE.entidadeServicos)
        Try
            ' The record ID serves as both the item key and the first column's text, with no image
            ' key.
            xItem = Me.lvwServicos.Items.Add(Convert.ToString(objServicos.ID), Convert.ToString(objServicos.ID), String.Empty)
            ' Convert.ToString turns Nothing into an empty string, so null or empty values get a
            ' single space. That keeps later subitems in their columns.
            If String.IsNullOrEmpty(Convert.ToString(objServicos.IDSERVICO)) Then
                xItem.SubItems.Add(Space(1))
            Else : xItem.SubItems.Add(objServicos.IDSERVICO)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objServicos.NOME)) Then
                xItem.SubItems.Add(Space(1))
            Else
                ' This rewrites the name on the record itself, not just the display. For example,
                ' "SERVIÇO RETORNO BANCOS" becomes "SERVIÇO LIQUIDAÇÃO BANCOS". Replace changes
                ' every occurrence of the word.
                If objServicos.NOME.Contains("SERVIÇO RETORNO BANCOS") Then
                    objServicos.NOME = objServicos.NOME.Replace("RETORNO", "LIQUIDAÇÃO")
                ElseIf objServicos.NOME.Contains("SERVIÇO BAIXA BANCOS") Then
                    ' For example, "SERVIÇO BAIXA BANCOS" is shown as "SERVIÇO BAIXA\CANCELAMENTO
                    ' BANCOS".
                    objServicos.NOME = objServicos.NOME.Replace("BAIXA", "BAIXA\CANCELAMENTO")
                End If
                xItem.SubItems.Add(objServicos.NOME)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objServicos.DATA)) Then
                xItem.SubItems.Add(Space(1))
            Else : xItem.SubItems.Add(objServicos.DATA)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objServicos.EXECUTADO)) Then
                xItem.SubItems.Add(Space(1))
            Else : xItem.SubItems.Add(IIf(objServicos.EXECUTADO, "Executado", "Execução em Andamento"))
            End If
            If String.IsNullOrEmpty(Convert.ToString(objServicos.QTDTOTAL)) Then
                xItem.SubItems.Add(Space(1))
            Else : xItem.SubItems.Add(objServicos.QTDTOTAL)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objServicos.QTDEXECUTADO)) Then
                xItem.SubItems.Add(Space(1))
            Else : xItem.SubItems.Add(objServicos.QTDEXECUTADO)
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reached from the Sair button and from Escape in the KeyPress handler.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
