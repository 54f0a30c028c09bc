' Maintains districts through a form that lists them in lvwDistritos and shows the focused one in
' the data fields. On load it fills the list and the UF and city combos, shows the first district
' and switches to browse mode. Novo switches to entry mode, Salvar inserts a district with the
' next free numeric code, and Excluir deletes only after the neighborhood and usage checks pass.
' Each row keeps extra sub-items with the UF, city and district numeric codes, which
' PreencherValoresList reads back by position. The caption of cmdSair serves as the mode flag:
' "&Fechar" in browse mode and "&Cancelar" in entry mode.
Option Strict Off
Option Explicit On

Friend Class frmCadastroDistritos
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Receives each row that AddListItem creates through its ByRef parameter, so after a load it
	''' holds the last row added.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Holds the district code last passed to lEdit, which PreencherValoresList compares with each
	''' row's text.
	''' </summary>
	Dim vCodigo As String
	''' <summary>
	''' Stores the confirmation answer in cmdExcluir_Click, where 6 is DialogResult.Yes and 2 is
	''' DialogResult.Cancel.
	''' </summary>
	Dim vResp As Short

    ''' <summary>
    ''' The combos are filled before lEdit because PreencherValoresList selects the row's UF and
    ''' city in them. LigDes runs last so that the enabled state of Excluir reflects the loaded item
    ''' count.
    ''' </summary>
    Private Sub frmCadDistrito_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim vCod As String
        Try
            Call lAtualizaList()
            Call PreencheCombobox()
            If lvwDistritos.Items.Count > 0 Then
                ' lAtualizaList has already focused the first row, so this shows the first
                ' district.
                vCod = lvwDistritos.FocusedItem.Text.Trim
                Call lEdit(vCod)
            End If
            Call LigDes(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadDistrito_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwDistritos_ColumnClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDistritos.ColumnClick
        Dim ColumnHead As ColumnHeader = lvwDistritos.Columns(eventArgs.Column)
        Try
            ' A new comparer is built on each click, so the list is ordered by the column clicked
            ' most recently.
            lvwDistritos.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwDistritos.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwDistritos_ColumnClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwDistritos_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lvwDistritos.DoubleClick
        Dim vCod As String
        Try
            If lvwDistritos.Items.Count > 0 Then
                ' FocusedItem is the row just double-clicked, so its code text drives lEdit.
                vCod = lvwDistritos.FocusedItem.Text.Trim
                Call lEdit(vCod)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwDistritos_DoubleClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbUf_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUf.SelectedIndexChanged
        Dim tagMun As New dalmera.ENTIDADE.entidadeMunic
        Try
            ' The UF's numeric code is kept in txtIdUf for lInsert. It is also formatted to at
            ' least two digits (5 becomes "05", 35 stays "35") as the munic code passed to
            ' PreencherMunic, which reloads the cities for that UF.
            txtIdUf.Text = Convert.ToString(CType(cmbUf.SelectedItem, ENTIDADE.entidadeUf).CODNUM)
            tagMun.COD = Format(Convert.ToInt64(txtIdUf.Text), "00")
            Call PreencherMunic(cmbCidade, tagMun)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbUf_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbCidade_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCidade.SelectedIndexChanged
        Try
            ' txtIdCid keeps the selected city's numeric code, and lInsert stores it as the new
            ' district's CODCID.
            txtIdCid.Text = Convert.ToString(CType(cmbCidade.SelectedItem, ENTIDADE.entidadeMunic).CODNUM)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbCidade_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            Call lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSair_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim vCod As String
        Try
            ' The form returns to browse mode only after a successful insert, so a failed insert
            ' leaves the entered fields open for correction.
            If lInsert() = True Then
                ' Returning to browse mode with the Fechar caption means the next click on Sair
                ' closes the form.
                Call LigDes(True)
                cmdSair.Text = "&Fechar"
                MessageBox.Show("Distrito criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call lAtualizaList()
                ' lAtualizaList focuses the first row, so the fields show the first district of
                ' the reloaded list, not necessarily the one just saved.
                vCod = lvwDistritos.FocusedItem.Text.Trim()
                Call lEdit(vCod)
            Else
                MessageBox.Show("Distrito não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim tagDis As New dalmera.ENTIDADE.entidadeDistrito
        Dim tagUCFat As New ENTIDADE.entidadeUCFaturamento
        Dim vCod As String
        Try
            ' The confirmation is reached only when the focused row is selected; otherwise the
            ' click does nothing.
            If lvwDistritos.FocusedItem.Selected Then
                If lvwDistritos.Items.Count > 0 Then
                    vResp = MessageBox.Show("Deseja Realmente Excluir " & lvwDistritos.FocusedItem.Text & " ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' On Yes, the row's code goes into both tagDis.COD and tagUCFat.GRUPO, so the
                    ' same string keys the neighborhood check and the usage check.
                    If vResp = 6 Then
                        tagDis.COD = lvwDistritos.FocusedItem.Text
                        tagUCFat.GRUPO = lvwDistritos.FocusedItem.Text
                        ' The checks run in order: neighborhoods first, then other uses. lDelete
                        ' is called only if both return False; if either returns True, a message
                        ' is shown and nothing is deleted.
                        If VerificaFilho(tagDis) = False Then
                            If VerificaSeEstaSendoUsado(tagUCFat) = False Then
                                If lDelete(tagDis) = False Then
                                    MessageBox.Show("Distrito não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                Else
                                    MessageBox.Show("Distrito excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call lAtualizaList()
                                    ' After a deletion the list may be empty, so the first row is
                                    ' loaded only when one remains.
                                    If lvwDistritos.Items.Count > 0 Then
                                        vCod = lvwDistritos.FocusedItem.Text.Trim()
                                        Call lEdit(vCod)
                                    End If
                                End If
                            Else
                                MessageBox.Show("Este código esta sendo usado por " & vMsg & " e por isso não pode ser excluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show("Este código possue bairro(s) amarrado(s) a ele. Por isso não pode ser excluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf vResp = 2 Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Você precisa selecionar algum registro", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadDistrito_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short
        ' Asc gives the character code: 27 is Escape and 13 is Enter.
        KeyAscii = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                ' Escape acts like the Sair button: it cancels entry mode or closes the form,
                ' depending on the button's caption.
                cmdSair_Click(cmdSair, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' KeyAscii, which TabEnter may have changed, is written back. A value of 0 marks the
            ' key as handled so the focused control doesn't receive it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadDistrito_KeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' tagDis is never assigned, so CarregarGrid and Select2 receive Nothing as the filter.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim tagDis As ENTIDADE.entidadeDistrito
        Try
            Call CarregarGrid(tagDis)
            If lvwDistritos.Items.Count = 0 Then
                Exit Sub
            Else
                ' Later callers rely on row 0 being selected and focused when they read
                ' FocusedItem after a refresh. On an empty list nothing is selected.
                lvwDistritos.Focus()
                lvwDistritos.Items(0).Selected = True
                lvwDistritos.FocusedItem = lvwDistritos.Items.Item(0)
                lvwDistritos.Items.Item(0).EnsureVisible()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each reload clears both items and columns, so rows and headers don't accumulate. Only four
    ''' headers are declared; the fifth and sixth sub-items that AddListItem adds have no column.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            lvwDistritos.Items.Clear()
            lvwDistritos.Columns.Clear()
            lvwDistritos.Columns.Add(String.Empty, "Código", 50)
            lvwDistritos.Columns.Add(String.Empty, "Distrito", 100)
            lvwDistritos.Columns.Add(String.Empty, "Cidade", 50)
            lvwDistritos.Columns.Add(String.Empty, "UF", 100)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objDistrito As ENTIDADE.entidadeDistrito)
        Try
            PrepararListView()
            With New BLL.Repositorio.repositorioDistrito
                ' Each entity returned by Select2 becomes one row; mItem is passed only to receive
                ' the new row.
                For Each itemDis As ENTIDADE.entidadeDistrito In .Select2(objDistrito)
                    AddListItem(mItem, itemDis)
                Next
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objDistrito As ENTIDADE.entidadeDistrito)
        Try
            ' The row's key (Name) is the UF numeric code and its text is the district COD.
            ' PreencherValoresList later reads Name to select the UF.
            xItem = lvwDistritos.Items.Add(objDistrito.entidadeUF.CODNUM.ToString, objDistrito.COD, String.Empty)
            ' Empty values are replaced by a single space so every row always has sub-items at
            ' positions 1 to 5. PreencherValoresList reads them by index, so a skipped sub-item
            ' would shift the later ones.
            If (String.IsNullOrEmpty(objDistrito.NOME)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objDistrito.NOME)
            End If

            If (String.IsNullOrEmpty(objDistrito.entidadeMUNIC.NOME)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objDistrito.entidadeMUNIC.NOME)
            End If

            If (String.IsNullOrEmpty(objDistrito.entidadeUF.UF)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objDistrito.entidadeUF.UF)
            End If

            ' Positions 4 and 5 hold the district and city numeric codes. They have no header, but
            ' they are read back into txtIdDis and cmbCidade.
            If (String.IsNullOrEmpty(objDistrito.CODNUM.ToString)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objDistrito.CODNUM.ToString)
            End If

            If (String.IsNullOrEmpty(objDistrito.entidadeMUNIC.CODNUM)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objDistrito.entidadeMUNIC.CODNUM)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencheCombobox()
        Dim tagMun As New dalmera.ENTIDADE.entidadeMunic
        Try
            Call PreencherUf(cmbUf)
            ' Cities are loaded for whichever UF PreencherUf left selected, using the same
            ' two-digit formatting as cmbUf_SelectedIndexChanged.
            tagMun.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, ENTIDADE.entidadeUf).CODNUM)), "00")
            Call PreencherMunic(cmbCidade, tagMun)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' Scans every row for one whose text equals the code. The loop doesn't stop at a match, so
	''' with duplicate codes the last match fills the fields; with no match, the fields keep their
	''' previous values.
	''' </summary>
	Private Sub PreencherValoresList(ByRef Items As String)
        Dim vItem As ListViewItem
        Dim tagMun As New dalmera.ENTIDADE.entidadeMunic
        vCodigo = Items
        Try
            For Each vItem In lvwDistritos.Items
                If vItem.Text = vCodigo Then
                    txtCodigo.Text = vItem.Text
                    txtDistrito.Text = vItem.SubItems.Item(1).Text
                    ' Setting SelectedValue may raise cmbUf_SelectedIndexChanged, which also
                    ' reloads the cities. The explicit reload below ensures cmbCidade holds that
                    ' UF's cities before the city is selected.
                    cmbUf.SelectedValue = Convert.ToInt32(vItem.Name.Trim())
                    tagMun.COD = Format(Convert.ToInt64(vItem.Name.Trim()), "00")
                    Call PreencherMunic(cmbCidade, tagMun)
                    ' Sub-item 5 is the city numeric code. Selecting it may raise
                    ' cmbCidade_SelectedIndexChanged, which updates txtIdCid.
                    cmbCidade.SelectedValue = Convert.ToInt32(vItem.SubItems.Item(5).Text)
                    txtIdDis.Text = vItem.SubItems.Item(4).Text
                End If
            Next vItem
            vItem = Nothing
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' True means browse mode: list usable, data fields locked, Novo on, Salvar off. False means
	''' entry mode, which reverses each of these.
	''' </summary>
	Private Sub LigDes(ByVal ablnAux As Boolean)
        Try
            fmePesquisa.Enabled = ablnAux
            fmeDados.Enabled = Not ablnAux
            cmdNovo.Enabled = ablnAux
            cmdSalvar.Enabled = Not ablnAux
            ' Excluir is enabled only while at least one district is listed.
            cmdExcluir.Enabled = ablnAux And lvwDistritos.Items.Count > 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

	Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lNew()
        Try
            LigDes(False)
            ' lClose tests for this caption to leave entry mode instead of closing the form.
            cmdSair.Text = "&Cancelar"
            lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	''' <summary>
	''' Text boxes are cleared before the combos are reset. Moving a combo to index 0 raises its
	''' SelectedIndexChanged handler, which refills txtIdUf or txtIdCid; if the combo was already at
	''' index 0, no event fires and that id stays empty.
	''' </summary>
	Private Sub lClear()
        Try
            txtCodigo.Text = String.Empty
            txtIdCid.Text = String.Empty
            txtIdUf.Text = String.Empty
            txtIdDis.Text = String.Empty
            txtDistrito.Text = String.Empty
            cmbUf.SelectedIndex = 0
            cmbCidade.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With the "&amp;Fechar" caption the form closes. Otherwise entry mode ends and browse mode is
    ''' restored, with the entered values left in the fields.
    ''' </summary>
    Private Sub lClose()
        Try
            If cmdSair.Text = "&Fechar" Then
                Me.Close()
            Else
                LigDes(True)
                cmdSair.Text = "&Fechar"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim tagDis As New dalmera.ENTIDADE.entidadeDistrito
        Dim boDis As New dalmera.BLL.Repositorio.repositorioDistrito
        Dim cod As Integer
        Dim tagAtualiza As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim boAtualiza As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dt As DataTable
        ' The next code is one more than the highest stored codnum, so a maximum of 7 gives 8. On
        ' an empty table MAX returns NULL, and the loop below sets the code to 1.
        tagAtualiza.QUERY_NAME = "SELECT max(codnum) + 1 as Codnum FROM Distrito"
        dt = boAtualiza.Consultar(tagAtualiza)
        Try
            For Each linha As DataRow In dt.Rows
                If IsDBNull(linha("CodNum")) Then
                    cod = 1
                Else
                    cod = linha("Codnum")
                End If
            Next

            ' Only CODNUM, NOME, CODCID and the UF code are set. The ids come from the text boxes
            ' that the combo handlers keep current.
            tagDis.entidadeMUNIC = New dalmera.ENTIDADE.entidadeMunic
            tagDis.CODNUM = cod
            tagDis.NOME = txtDistrito.Text
            tagDis.CODCID = txtIdCid.Text
            tagDis.entidadeMUNIC.CODUF = txtIdUf.Text
            boDis.Insert2(tagDis)
            ' True only means Insert2 returned without throwing. Any exception shows a message and
            ' returns False, which keeps the form in entry mode.
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Success simply means Delete raised no exception.
    ''' </summary>
    Private Function lDelete(ByRef objDistrito As ENTIDADE.entidadeDistrito) As Boolean
        Dim boDis As New dalmera.BLL.Repositorio.repositorioDistrito
        Try
            boDis.Delete(objDistrito)
            Return True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one neighborhood has the district's code, so a count of 3 gives
    ''' True and 0 gives False. The count is read from the first column of the first row returned by
    ''' SelectCount.
    ''' </summary>
    Private Function VerificaFilho(ByRef objDistrito As ENTIDADE.entidadeDistrito) As Boolean
        Dim tagBai As New dalmera.ENTIDADE.entidadeBairro
        Dim boBai As New dalmera.BLL.Repositorio.repositorioBairro
        Try
            Dim dt As DataTable
            tagBai.COD = objDistrito.COD
            dt = boBai.SelectCount(tagBai)
            Dim xCount As Integer = Convert.ToInt32(dt.Rows.Item(0).ItemArray(0).ToString)
            If xCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaFilho" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' An error also returns True, so cmdExcluir_Click shows the neighborhood message and
            ' doesn't delete.
            Return True
        End Try
    End Function

End Class
