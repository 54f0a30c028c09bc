' Maintains street records (logradouros) in a WinForms form. A ListView shows every record from
' repositorioLogradouro, and a data frame with four cascading combo boxes (UF, city, district,
' neighbourhood) plus text fields takes a new record. Each combo's SelectedIndexChanged handler
' copies the chosen CODNUM into an id text box and refills the next combo, using a filter built by
' zero-padding and joining the parent codes; lInsert later reads those id boxes. LigDes switches
' between browse and entry mode, and the caption of cmdSair ("&Fechar" or "&Cancelar") doubles as
' the mode flag that lClose tests. When SetaParametros has stored a calling form, that form stays
' disabled until this one closes and is told of each successful save.
Imports System.Data
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.moduleGlobal
Friend Partial Class frmCadastroLogradouros

    ''' <summary>
    ''' Receives, through AddListItem's ByRef parameter, the last ListView row that CarregarGrid
    ''' added; nothing else here reads it.
    ''' </summary>
    Private mItem As ListViewItem
    ''' <summary>
    ''' Code (the ListView item text) of the record last loaded into the data frame by lEdit and
    ''' PreencherValoresList.
    ''' </summary>
    Private vCodigo As String
    ''' <summary>
    ''' Result of the delete confirmation. DialogResult and MsgBoxResult share numeric values (Yes
    ''' is 6, Cancel is 2), so comparing against MsgBoxResult works.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' The order matters. The list must be filled and its first row focused before lEdit reads
    ''' FocusedItem, and the UF combo must be filled before PreencherValoresList selects values in
    ''' it.
    ''' </summary>
    Private Sub frmCadLogradouro_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            lAtualizaList()
            PreencheCombobox()

            ' With an empty list FocusedItem is Nothing, so the detail load is skipped.
            If lvwLogradouros.Items.Count > 0 Then
                Dim x As String = lvwLogradouros.FocusedItem.Text.Trim
                lEdit(x)
            End If
            ' Starts in browse mode, with the list enabled and the data frame locked.
            LigDes(True)

        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadLogradouro_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lvwLogradouros_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwLogradouros.ColumnClick
        Dim ColumnHeader As ColumnHeader = Me.lvwLogradouros.Columns(eventArgs.Column)
        Try
            ' Each click replaces the previous comparer with one for the clicked column index, and
            ' Sort reorders the rows using it.
            Me.lvwLogradouros.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            Me.lvwLogradouros.Sort()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwLogradouros_ColumnClick" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the focused row's values in the data frame. In browse mode that frame is disabled, so
    ''' a double click only displays them.
    ''' </summary>
    Private Sub lvwLogradouros_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwLogradouros.DoubleClick

        Try
            If lvwLogradouros.Items.Count > 0 Then
                Dim x As String = lvwLogradouros.FocusedItem.Text.Trim
                lEdit(x)
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwLogradouros_DoubleClick" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs whenever the UF selection changes, including when code sets SelectedIndex or
    ''' SelectedValue. It stores the UF's CODNUM in txtIdUf and reloads the cities for it.
    ''' </summary>
    Private Sub cmbUf_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUf.SelectedIndexChanged
        Dim objMunic As New Global.dalmera.ENTIDADE.entidadeMunic
        Try
            txtIdUf.Text = Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)
            ' The city filter is the UF code padded to two digits, so CODNUM 7 becomes "07"; a
            ' value with three or more digits is kept whole.
            objMunic.COD = Format(Convert.ToInt64(txtIdUf.Text), "00")
            PreencherMunic(cmbCidade, objMunic)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbUf_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the district filter from the UF combo's current item and the new city, not from
    ''' txtIdUf.
    ''' </summary>
    Private Sub cmbCidade_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCidade.SelectedIndexChanged
        Dim objDistrito As New Global.dalmera.ENTIDADE.entidadeDistrito
        Try
            txtIdCid.Text = Convert.ToString(CType(cmbCidade.SelectedItem, entidadeMunic).CODNUM)
            ' The filter is the UF as two digits plus the city as four: UF 7 and city 123 give
            ' "07" & "0123" = "070123".
            objDistrito.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00") & Format(Convert.ToInt64(txtIdCid.Text), "0000")
            PreencherDistrito(cmbDistrito, objDistrito)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbCidade_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmbDistrito_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDistrito.SelectedIndexChanged
        Dim objBairro As New Global.dalmera.ENTIDADE.entidadeBairro
        Try
            txtIdDis.Text = Convert.ToString(CType(cmbDistrito.SelectedItem, entidadeDistrito).CODNUM)
            ' The neighbourhood filter extends the district filter with the district as two
            ' digits: UF 7, city 123 and district 4 give "07012304".
            objBairro.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00") & Format(Convert.ToInt64(Convert.ToString(CType(cmbCidade.SelectedItem, entidadeMunic).CODNUM)), "0000") & Format(Convert.ToInt64(txtIdDis.Text), "00")
            PreencherBairro(cmbBairro, objBairro)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbDistrito_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Last level of the cascade, so it only records the neighbourhood CODNUM in txtIdBai for
    ''' lInsert.
    ''' </summary>
    Private Sub cmbBairro_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBairro.SelectedIndexChanged
        Try
            txtIdBai.Text = Convert.ToString(CType(cmbBairro.SelectedItem, entidadeBairro).CODNUM)
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbBairro_SelectedIndexChanged" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Novo switches to entry mode and empties the fields through lNew.
    ''' </summary>
    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Sair either closes the form or, in entry mode, cancels back to browse mode; lClose decides
    ''' by the button caption.
    ''' </summary>
    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try
            lClose()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSair_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The form goes back to browse mode only after a successful insert, so a failed save leaves
    ''' the typed values editable for another try.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try


            If lInsert() Then
                LigDes(True)
                cmdSair.Text = "&Fechar"
                MessageBox.Show("Logradouro criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                If vfrmOld IsNot Nothing Then
                    vfrmOld.SetaEnderecoNovo(vfrmCodigo)
                End If
                ' lAtualizaList selects the first row, so the details shown afterwards belong to
                ' that row and not necessarily to the record just created.
                lAtualizaList()
                Dim x As String = lvwLogradouros.FocusedItem.Text.Trim
                lEdit(x)
            Else
                MessageBox.Show("Logradouro não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Deleting needs a selected focused row, a Yes confirmation and a False answer from
    ''' VerificaSeEstaSendoUsado. No falls through without any action, and Cancel leaves explicitly.
    ''' </summary>
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim objEntidade As New Global.dalmera.ENTIDADE.entidadeLogradouro
        Dim objUCFaturamento As New Global.dalmera.ENTIDADE.entidadeUCFaturamento
        Try
            ' When no row has focus, FocusedItem is Nothing and this line throws; the Catch below
            ' reports it.
            If lvwLogradouros.FocusedItem.Selected = True Then
                If lvwLogradouros.Items.Count > 0 Then
                    vResp = MessageBox.Show("Deseja Realmente Excluir " & lvwLogradouros.FocusedItem.Text & " ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If vResp = MsgBoxResult.Yes Then
                        ' The row text is the logradouro COD. It keys both the delete and the
                        ' usage check, where it is placed in GRUPO.
                        objEntidade.COD = lvwLogradouros.FocusedItem.Text
                        objUCFaturamento.GRUPO = lvwLogradouros.FocusedItem.Text
                        If VerificaSeEstaSendoUsado(objUCFaturamento) = False Then
                            If lDelete(objEntidade) = False Then
                                MessageBox.Show("Logradouro não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                MessageBox.Show("Logradouro excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                            ' Reached only after a successful delete. The list is reloaded so the
                            ' removed row disappears, and the first remaining row, if any, is then
                            ' shown.
                            lAtualizaList()
                            If lvwLogradouros.Items.Count > 0 Then
                                Dim x As String = lvwLogradouros.FocusedItem.Text.Trim
                                lEdit(x)
                            End If
                        Else
                            MessageBox.Show("Este código esta sendo usado por " & vMsg & " e por isso não pode ser excluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf vResp = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Você precisa selecionar algum registro", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Form-level key handling. Keys.Escape (27) and Keys.Enter (13) equal the character codes of
    ''' those keys, so the typed character's code can be compared to them directly.
    ''' </summary>
    Private Sub frmCadLogradouro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Escape acts exactly like pressing Sair: it closes the form in browse mode and
            ' cancels in entry mode.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                cmdSair_Click(cmdSair, New System.EventArgs())
            ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
                ' Enter is handed to moduleGlobal.TabEnter together with the event arguments.
                moduleGlobal.TabEnter(KeyAscii, eventArgs)
            End If
            ' Writes KeyAscii back so any change to it reaches the control. A value of 0 also
            ' marks the event handled, so the key is dropped.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadLogradouro_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Re-enables the calling form that SetaParametros disabled, whichever way this form is closed.
    ''' </summary>
    Private Sub frmCadLogradouro_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If vfrmOld IsNot Nothing Then
                vfrmOld.Enabled = True
            End If

        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadLogradouro_FormClosed" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	''' <summary>
	''' Reloads the grid, then selects, focuses and scrolls to the first row. Callers rely on this
	''' before reading FocusedItem.
	''' </summary>
	Private Sub lAtualizaList()
		Dim objLogradouro As entidadeLogradouro
		Try
            ' objLogradouro is never assigned, so CarregarGrid and repositorioLogradouro.Select
            ' receive Nothing.
            CarregarGrid(objLogradouro)


            ' Count is used as a Boolean, so any nonzero count is True.
            If lvwLogradouros.Items.Count Then
                lvwLogradouros.Focus()
                lvwLogradouros.Items(0).Selected = True
                lvwLogradouros.FocusedItem = lvwLogradouros.Items(0)
                lvwLogradouros.Items(0).EnsureVisible()
            End If
        Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Clears rows and columns and rebuilds the seven columns. Subitems past index 6 that
	''' AddListItem adds have no column, so the Details view does not display them, but they still
	''' carry data.
	''' </summary>
	Public Sub PrepararListView()
		Try
			lvwLogradouros.Items.Clear()
			lvwLogradouros.Columns.Clear()

			lvwLogradouros.Columns.Add(String.Empty, "Código", 50)
			lvwLogradouros.Columns.Add(String.Empty, "Logradouro", 100)
			lvwLogradouros.Columns.Add(String.Empty, "CEP", 50)
			lvwLogradouros.Columns.Add(String.Empty, "Bairro", 100)
			lvwLogradouros.Columns.Add(String.Empty, "Distrito", 100)
			lvwLogradouros.Columns.Add(String.Empty, "Cidade", 100)
			lvwLogradouros.Columns.Add(String.Empty, "UF", 100)

		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Each call rebuilds the list from scratch through PrepararListView, so repeated calls do not
	''' duplicate rows.
	''' </summary>
	Public Sub CarregarGrid(ByRef objLogradouro As entidadeLogradouro)
		Try
			Dim repositorioLogradouro As New dalmera.BLL.Repositorio.repositorioLogradouro

			PrepararListView()
			For Each Row As entidadeLogradouro In repositorioLogradouro.Select(objLogradouro)
				AddListItem(mItem, Row)
			Next
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Builds one row in a fixed layout that PreencherValoresList reads by index. Name holds the UF
	''' CODNUM and Text the COD. Subitems 1 to 6 hold the name, CEP, and the neighbourhood,
	''' district, city and UF names. Subitem 7 holds the record's CODNUM, 8 the neighbourhood
	''' CODNUM, 9 the district CODNUM and 10 the city CODNUM.
	''' </summary>
	Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objLogradouro As entidadeLogradouro)
		Try
			' The Add overload taking key, text and image key stores the UF CODNUM as the item's
			' Name, which is where PreencherValoresList reads it back.
			xItem = lvwLogradouros.Items.Add(objLogradouro.entidadeUF.CODNUM.ToString(), objLogradouro.COD, String.Empty)
			' An empty value becomes a single space instead of being skipped, so every row keeps
			' exactly eleven entries and the indices stay aligned.
			If String.IsNullOrEmpty(objLogradouro.NOME) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.NOME)
			End If
			If String.IsNullOrEmpty(objLogradouro.CEP) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.CEP)
			End If

			If String.IsNullOrEmpty(objLogradouro.entidadeBAIRRO.NOME) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.entidadeBAIRRO.NOME)
			End If

			If String.IsNullOrEmpty(objLogradouro.entidadeDISTRITO.NOME) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.entidadeDISTRITO.NOME)
			End If

			If String.IsNullOrEmpty(objLogradouro.entidadeMUNIC.NOME) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.entidadeMUNIC.NOME)
			End If

			If String.IsNullOrEmpty(objLogradouro.entidadeUF.UF) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.entidadeUF.UF)
			End If
			If String.IsNullOrEmpty(objLogradouro.CODNUM.ToString()) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.CODNUM.ToString())
			End If
			If String.IsNullOrEmpty(objLogradouro.entidadeBAIRRO.CODNUM) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.entidadeBAIRRO.CODNUM)
			End If
			If String.IsNullOrEmpty(objLogradouro.entidadeDISTRITO.CODNUM) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.entidadeDISTRITO.CODNUM)
			End If
			If String.IsNullOrEmpty(objLogradouro.entidadeMUNIC.CODNUM) Then
				xItem.SubItems.Add(Space(1))
			Else
				xItem.SubItems.Add(objLogradouro.entidadeMUNIC.CODNUM)
			End If
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Fills the four combos from UF downward at load. Each filter code is built from the item
	''' selected in the combo just filled, using the same scheme as the SelectedIndexChanged
	''' handlers.
	''' </summary>
	Private Sub PreencheCombobox()
		Dim objMunic As New Global.dalmera.ENTIDADE.entidadeMunic
		Dim objDistrito As New Global.dalmera.ENTIDADE.entidadeDistrito
		Dim objBairro As New Global.dalmera.ENTIDADE.entidadeBairro
		Try
			PreencherUf(cmbUf)
			objMunic.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00")
			PreencherMunic(cmbCidade, objMunic)
			objDistrito.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00") & Format(Convert.ToInt64(Convert.ToString(CType(cmbCidade.SelectedItem, entidadeMunic).CODNUM)), "0000")
			PreencherDistrito(cmbDistrito, objDistrito)
			objBairro.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00") & Format(Convert.ToInt64(Convert.ToString(CType(cmbCidade.SelectedItem, entidadeMunic).CODNUM)), "0000") & Format(Convert.ToInt64(Convert.ToString(CType(cmbDistrito.SelectedItem, entidadeDistrito).CODNUM)), "00")
			PreencherBairro(cmbBairro, objBairro)
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Finds the row whose text equals the code and copies its values into the data frame. Every
	''' matching row is applied, so with duplicate codes the last one wins.
	''' </summary>
	Private Sub PreencherValoresList(ByRef Items As String)
		vCodigo = Items
		Dim m_lstItm As ListViewItem
		Dim objMunic As New Global.dalmera.ENTIDADE.entidadeMunic
		Dim objDistrito As New Global.dalmera.ENTIDADE.entidadeDistrito
		Dim objBairro As New Global.dalmera.ENTIDADE.entidadeBairro
		Try

			For Each m_lstItm In lvwLogradouros.Items
				If m_lstItm.Text = vCodigo Then
					txtCodigo.Text = m_lstItm.Text
					' The UF is selected by the CODNUM kept in the item's Name.
					cmbUf.SelectedValue = Convert.ToInt32(m_lstItm.Name.Trim)
					' Each child list is refilled for this row's parents before its value is
					' selected, so that the list contains the value SelectedValue must pick.
					objMunic.COD = Format(Convert.ToInt64(m_lstItm.Name.Trim), "00")
					PreencherMunic(cmbCidade, objMunic)
					' Subitem 10 is the city CODNUM, 9 the district and 8 the neighbourhood, as
					' laid out by AddListItem.
					cmbCidade.SelectedValue = Convert.ToInt32(m_lstItm.SubItems.Item(10).Text)
					objDistrito.COD = Format(Convert.ToInt64(m_lstItm.Name.Trim), "00") & Format(Convert.ToInt64(m_lstItm.SubItems.Item(10).Text), "0000")
					PreencherDistrito(cmbDistrito, objDistrito)
					cmbDistrito.SelectedValue = Convert.ToInt32(m_lstItm.SubItems.Item(9).Text)
					objBairro.COD = Format(Convert.ToInt64(m_lstItm.Name.Trim), "00") & Format(Convert.ToInt64(m_lstItm.SubItems.Item(10).Text), "0000") & Format(Convert.ToInt64(m_lstItm.SubItems.Item(9).Text), "00")
					PreencherBairro(cmbBairro, objBairro)
					cmbBairro.SelectedValue = Convert.ToInt32(m_lstItm.SubItems.Item(8).Text)

					' The record's own CODNUM comes from undisplayed subitem 7; the name and CEP
					' come from subitems 1 and 2.
					txtIdLog.Text = m_lstItm.SubItems.Item(7).Text 'idLog
					txtLogra.Text = m_lstItm.SubItems.Item(1).Text ' Descr

					txtCep.Text = m_lstItm.SubItems.Item(2).Text 'Cep

				End If
			Next
			m_lstItm = Nothing
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' True is browse mode: the list and Novo are enabled, while the data frame and Salvar are
	''' disabled. False is the reverse. Excluir is enabled only in browse mode and only while the
	''' list holds at least one row.
	''' </summary>
	Private Sub LigDes(ByVal ablnAux As Boolean)
		Try
			fmePesquisa.Enabled = ablnAux
			fmeDados.Enabled = Not ablnAux
			cmdNovo.Enabled = ablnAux
			cmdSalvar.Enabled = Not ablnAux
			cmdExcluir.Enabled = ablnAux And (lvwLogradouros.Items.Count > 0)
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub lEdit(ByRef Item As String)
		vCodigo = Item
		Try

			PreencherValoresList(vCodigo)
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Switches mode and caption first, then clears the fields.
	''' </summary>
	Private Sub lNew()
		Try

			LigDes(False)
			' The Cancelar caption is what tells lClose that the next Sair press cancels instead
			' of closing.
			cmdSair.Text = "&Cancelar"
			lClear()
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub lClear()
		Try
			txtCodigo.Text = String.Empty
			txtIdLog.Text = String.Empty
			txtIdBai.Text = String.Empty
			txtIdDis.Text = String.Empty
			txtIdCid.Text = String.Empty
			txtIdUf.Text = String.Empty
			txtLogra.Text = String.Empty
			txtCep.Text = String.Empty
			' The combos are reset from UF downward. A change of index in a parent refills its
			' child and sets its id box through SelectedIndexChanged, so each child is reset only
			' after its list matches the new parent.
			cmbUf.SelectedIndex = 0
			cmbCidade.SelectedIndex = 0
			cmbDistrito.SelectedIndex = 0
			cmbBairro.SelectedIndex = 0
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Fechar closes the form. Any other caption (Cancelar in entry mode) returns to browse mode
	''' without saving and restores the Fechar caption.
	''' </summary>
	Private Sub lClose()
		Try
			If cmdSair.Text = "&Fechar" Then
				Me.Close()
			Else
				LigDes(True)
				cmdSair.Text = "&Fechar"
			End If
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Returns True once Insert2 completes. If any step inside the Try throws, it shows the error
	''' and returns False. The new code is computed here, not by the caller.
	''' </summary>
	Private Function lInsert() As Boolean
		Dim objEntidade As New Global.dalmera.ENTIDADE.entidadeLogradouro
		Dim objRepositorio As New Global.dalmera.BLL.Repositorio.repositorioLogradouro
		Dim NovoCodigo As Global.System.Int32
		Dim objEntidadeAtualizaBancoDados As New Global.dalmera.ENTIDADE.entidadeAtualizaBancoDados
		Dim objRepositorioAtualizaBancoDados As New Global.dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
		Dim rowEntidade As Global.System.Data.DataTable
		' The next code is the largest codnum in Logra plus one, so a maximum of 41 gives 42.
		objEntidadeAtualizaBancoDados.QUERY_NAME = "SELECT max(codnum) + 1 as Codnum FROM Logra"
		' This query runs before the Try, so an exception from it is caught by cmdSalvar_Click's
		' handler instead of here.
		rowEntidade = objRepositorioAtualizaBancoDados.Consultar(objEntidadeAtualizaBancoDados)
		Try

			For Each Rows As Global.System.Data.DataRow In rowEntidade.Rows
				' On an empty table max() yields NULL, so the first record gets code 1.
				If IsDBNull(Rows("CodNum")) Then
					NovoCodigo = 1
				Else : NovoCodigo = Rows("Codnum")

				End If
			Next
			' The related entities are created empty so their properties can be set; only the
			' fields assigned below are filled.
			objEntidade.CODNUM = NovoCodigo

			objEntidade.entidadeMUNIC = New Global.dalmera.ENTIDADE.entidadeMunic
			objEntidade.entidadeDISTRITO = New Global.dalmera.ENTIDADE.entidadeDistrito
			objEntidade.entidadeBAIRRO = New Global.dalmera.ENTIDADE.entidadeBairro

			objEntidade.NOME = txtLogra.Text
			objEntidade.CEP = txtCep.Text
			' The ids come from the text boxes that the combo handlers fill, not from the combos
			' directly.
			objEntidade.CODCID = txtIdCid.Text
			objEntidade.CODBAI = txtIdBai.Text
			objEntidade.entidadeMUNIC.CODUF = txtIdUf.Text
			objEntidade.entidadeDISTRITO.CODNUM = txtIdDis.Text



			objRepositorio.Insert2(objEntidade)
			lInsert = True

		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			lInsert = False
		End Try
	End Function
	''' <summary>
	''' Returns True when the repository's Delete completes. If Delete throws, it shows the error
	''' and returns False, and cmdExcluir_Click then shows its own failure message as well.
	''' </summary>
	Private Function lDelete(ByRef objLogradouro As entidadeLogradouro) As Boolean
		Dim objRepositorio As New Global.dalmera.BLL.Repositorio.repositorioLogradouro
		Try
			objRepositorio.Delete(objLogradouro)
			lDelete = True
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			lDelete = False
		End Try
	End Function
	''' <summary>
	''' Stores the calling form in vfrmOld and disables it. FormClosed enables it again, and
	''' cmdSalvar_Click notifies it after each successful insert.
	''' </summary>
	Public Sub SetaParametros(ByRef frmOld As Form)
		Try
			vfrmOld = frmOld
			vfrmOld.Enabled = False
		Catch excp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaParametros" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
End Class
