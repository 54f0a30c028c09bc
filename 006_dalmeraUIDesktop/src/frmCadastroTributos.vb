' Maintains a list of tax codes of two types, PIS/PASEP and COFINS. It loads the records from the
' code repository into a five-column list view and creates, edits or deletes them through the same
' repository. A double-click copies a row into the edit fields and stores its code and date in
' vCodOld and vDataOld. Edit and Delete refuse to run while vCodOld is blank. vNew decides whether
' Save inserts or updates, and whether the type combo may be enabled, so it must be set before
' habDesabTudo runs. After each successful save or delete, the fields are cleared and the list is
' reloaded.
Imports VB = Microsoft.VisualBasic
Friend Class frmCadastroTributos
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Receives each row created by AddListItem through ByRef, so after a load it holds the last
	''' row added.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Row key (list item Name) of the row last chosen, set by lEdit and PreencherValoresList.
	''' </summary>
	Dim vCodigo As String
	''' <summary>
	''' Holds the dialog answer as a number, compared against MsgBoxResult values that share the
	''' DialogResult numbers.
	''' </summary>
	Dim vResp As Short
	''' <summary>
	''' True between pressing New and a successful Save; selects insert over update and lets
	''' habDesabTudo enable the type combo.
	''' </summary>
	Dim vNew As Boolean
	''' <summary>
	''' Code (the list item Text) of the loaded record; blank means nothing is selected, and lUpdate
	''' sends it as the record's code.
	''' </summary>
	Dim vCodOld As String
	''' <summary>
	''' Date of the loaded record as text, captured before any edit; Delete parses it back and
	''' lUpdate sends it as SITUACAO.
	''' </summary>
	Dim vDataOld As String
	''' <summary>
	''' Running row counter used as each list item's Name; it is reset to 0 per load, so rows are
	''' named "1", "2", and so on, in load order.
	''' </summary>
	Dim vCount As Integer
	
    ''' <summary>
    ''' Loads the list, then fills the type combo, then disables the fields; with vNew still False,
    ''' the combo stays disabled too.
    ''' </summary>
    Private Sub frmCadTributos_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            '-- Atualiza os dados na Lista
            lAtualizaList()
            PreencheCombobox()
            Call habDesabTudo(False)


        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadTributos_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
	
	Private Sub lvwTributos_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwTributos.ColumnClick
		Dim pColumnHeader As ColumnHeader = lvwTributos.Columns.Item(eventArgs.Column)
		Try
			' Installs a comparer built for the clicked column index and resorts; rows keep their
			' Name keys, so loading by double-click still matches after sorting.
			lvwTributos.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
			lvwTributos.Sort()
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwTributos_ColumnClick" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub lvwTributos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwTributos.DoubleClick
		Try
			If lvwTributos.Items.Count > 0 Then
				vNew = False
                ' Loads the focused row by its Name key (the row counter, not the code) and leaves
                ' the fields read-only until Edit is pressed.
                Call lEdit(lvwTributos.FocusedItem.Name.Trim)
                Call habDesabTudo(False)
            End If
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwTributos_DoubleClick" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtNome_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNome.Enter
		Try
			With txtNome
				' Selects the whole text on entry so typing replaces the old value; txtUnidade and
				' txtValor do the same.
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNome_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtUnidade_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUnidade.Enter
		Try
			With txtUnidade
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtUnidade_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtValor.Enter
		Try
			With txtValor
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtValor_Enter" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub btNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btNovo.Click
		Try
			Call lNew()
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btNovo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub btEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btEditar.Click
		Try
			Call lEdit()
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btEditar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub btExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btExcluir.Click
        Dim vCodigo As New dalmera.ENTIDADE.entidadeCodigo

		Try
			' A blank vCodOld means no row has been loaded by double-click, or the last one was
			' cleared.
			If Len(Trim(vCodOld)) < 1 Then
                MessageBox.Show("É necessário selecionar um tributo!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Yes deletes; No falls through both branches and Cancel exits, so neither changes
            ' anything.
            vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If vResp = MsgBoxResult.Yes Then
                vCodigo.NUM = vCodOld
                ' The date text captured at load time is parsed back into a date, and the record
                ' is sent with that code and date.
                vCodigo.DATANOVA = Convert.ToDateTime(vDataOld)
                If Not lDelete(vCodigo) Then
                    MessageBox.Show("Tributo não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    MessageBox.Show("Tributo excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Clearing resets vCodOld, so a second Delete is refused until another row is
                    ' loaded.
                    Call lClear()
                    Call lAtualizaList()
                End If
            ElseIf vResp = MsgBoxResult.Cancel Then
                Exit Sub

            End If
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btExcluir_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    Private Sub btSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btSalvar.Click
        Try
            ' vNew chooses insert or update; on failure the entered values stay so the user can
            ' retry, after the error message lInsert or lUpdate already showed.
            If vNew Then
                If lInsert() Then
                    MessageBox.Show("Tributo criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lClear()
                    Call habDesabTudo(False)
                    Call lAtualizaList()
                Else
                    MessageBox.Show("Tributo não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

            Else

                If lUpdate() Then
                    MessageBox.Show("Tributo atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lClear()
                    Call habDesabTudo(False)
                    Call lAtualizaList()
                Else
                    MessageBox.Show("Tributo não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


            End If
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btSalvar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click
		Try
			Call lClose()
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btFechar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub frmCadTributos_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
            ' Enter (13) is handed to TabEnter; the character is then rebuilt from KeyAscii, and a
            ' zero value marks the key handled so it is not typed.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadTributos_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
    Private Sub lAtualizaList()
        Dim objCodigo As dalmera.ENTIDADE.entidadeCodigo
        Try
            ' objCodigo is declared without New, so Nothing is passed to CarregarGrid, which hands
            ' it to Select_2 unchanged.
            Call CarregarGrid(objCodigo)

            '-- Define o primeiro ítem selecionado e "sombreado"
            If lvwTributos.Items.Count = 0 Then
                Exit Sub
            End If
            ' Selects, focuses and scrolls to the first row without loading it into the fields;
            ' only a double-click does that.
            lvwTributos.Focus()
            lvwTributos.Items(0).Selected = True
            lvwTributos.FocusedItem = lvwTributos.Items(0)
            lvwTributos.Items(0).EnsureVisible()

        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub PrepararListView()
        Try

            lvwTributos.Items.Clear()
            lvwTributos.Columns.Clear()

            ' Column order fixes the subitem indices that PreencherValoresList reads: 1
            ' description, 2 unit, 3 value, 4 date.
            lvwTributos.Columns.Add(String.Empty, "Código", 50)
            lvwTributos.Columns.Add(String.Empty, "Descrição", 100)
            lvwTributos.Columns.Add(String.Empty, "Un", 100)
            lvwTributos.Columns.Add(String.Empty, "Valor", 100)
            lvwTributos.Columns.Add(String.Empty, "Data", 100)

        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objCodigo As dalmera.ENTIDADE.entidadeCodigo)
        Try
            ' Items are cleared before the counter resets, so keys restart from "1" on every load
            ' and stay unique within the list.
            PrepararListView()
            vCount = 0
            For Each obj In New dalmera.BLL.Repositorio.repositorioCodigo().Select_2(objCodigo)
                AddListItem(mItem, obj)
            Next
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds one row keyed by the incremented counter, with the code as text and four subitems; for
    ''' example, the third record loaded gets Name "3".
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objCodigo As dalmera.ENTIDADE.entidadeCodigo)
        Try
            vCount = vCount + 1
            xItem = lvwTributos.Items.Add(vCount.ToString, objCodigo.NUM.ToString, String.Empty)
            If String.IsNullOrEmpty(objCodigo.DESCRI) Then
                ' Empty values become a single space, so every row carries all four subitems for
                ' the index lookups.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.DESCRI)
            End If
            If String.IsNullOrEmpty(objCodigo.UN) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.UN)
            End If

            If String.IsNullOrEmpty(objCodigo.VALOR) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.VALOR)
            End If
            ' The date is tested through its string form, since DATANOVA is not itself a string.
            If String.IsNullOrEmpty(Convert.ToString(objCodigo.DATANOVA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCodigo.DATANOVA)
            End If

        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Scans every row comparing Name to the key and fills vCodOld and the fields from the match;
    ''' blank text becomes " ", value "0", date now.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Try
            For Each lvdList As ListViewItem In lvwTributos.Items
                If lvdList.Name = vCodigo Then
                    vCodOld = IIf(String.IsNullOrEmpty(lvdList.Text), " ", lvdList.Text)
                    txtNome.Text = IIf(String.IsNullOrEmpty(lvdList.SubItems(1).Text), " ", lvdList.SubItems(1).Text)
                    txtUnidade.Text = IIf(String.IsNullOrEmpty(lvdList.SubItems(2).Text), " ", lvdList.SubItems(2).Text)
                    txtValor.Text = IIf(String.IsNullOrEmpty(lvdList.SubItems(3).Text), "0", lvdList.SubItems(3).Text)
                    ' The date text is reformatted as dd/MM/yyyy and converted back into the
                    ' picker value through IIf's Object result, which drops the time part.
                    txtData.Value = IIf(String.IsNullOrEmpty(lvdList.SubItems(4).Text), DateTime.Now, Format(Convert.ToDateTime(lvdList.SubItems(4).Text), "dd/MM/yyyy"))
                    ' Captured right after the picker is set, so it keeps the loaded date rather
                    ' than later edits.
                    vDataOld = Convert.ToString(txtData.Value)
                    ' Characters 3 to 5 of the code hold the type written by lInsert: "40PIS00001"
                    ' gives "PIS", index 0, and "40COF00001" gives "COF", index 1; other codes
                    ' leave the combo unchanged.
                    If Mid(vCodOld, 3, 3) = "PIS" Then
                        cmbTipo.SelectedIndex = 0
                    ElseIf Mid(vCodOld, 3, 3) = "COF" Then
                        cmbTipo.SelectedIndex = 1

                    End If


                End If
            Next
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the chosen row into the fields; called from the double-click handler.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            Call PreencherValoresList(vCodigo)
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' The type combo is enabled only for new records, because insert builds the code from it and
	''' update keeps vCodOld; the other four fields follow forma.
	''' </summary>
	Private Sub habDesabTudo(ByRef forma As Boolean)
		Try
            If vNew = True Then
                cmbTipo.Enabled = forma
            Else
                cmbTipo.Enabled = False
            End If
            txtNome.Enabled = forma
            txtUnidade.Enabled = forma
            txtValor.Enabled = forma
            txtData.Enabled = forma
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: habDesabTudo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub PreencheCombobox()
		Try

            Call cmbTipo.Items.Clear()
            ' Item order matches the indices PreencherValoresList maps, and the first three
            ' letters, "PIS" or "COF", go into the code built by lInsert.
            Call cmbTipo.Items.Add("PIS/PASEP")
            Call cmbTipo.Items.Add("COFINS")

        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub lClear()
		Try
			vCodOld = System.String.Empty
			vDataOld = System.String.Empty
			txtNome.Text = System.String.Empty
			txtUnidade.Text = System.String.Empty
			' Resets the value with a comma decimal, which lInsert and lUpdate turn into a dot.
			txtValor.Text = "0,00"
			txtData.Value = DateTime.Now
		Catch excption As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables editing of the loaded record; vNew is set to False before habDesabTudo, so the combo
    ''' stays locked, and focus goes to the date.
    ''' </summary>
    Private Sub lEdit()
        Try
            If Len(Trim(vCodOld)) < 1 Then
                MessageBox.Show("É necessário selecionar um tributo!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            vNew = False
            Call habDesabTudo(True)
            txtData.Focus()

        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub lClose()
		Try
			Me.Close()
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' vNew is set first so habDesabTudo allows the combo, and lClear drops any prior selection;
    ''' the combo is then focused for choosing the type.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True
            Call lClear()
            Call habDesabTudo(True)
            cmbTipo.Enabled = True
            cmbTipo.Focus()

        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Function lInsert() As Boolean
        Dim objCodigo As New dalmera.ENTIDADE.entidadeCodigo
        Dim rCodigo As New dalmera.BLL.Repositorio.repositorioCodigo()
		Try
            ' Code is "40" plus the first three characters of the combo text plus "00001":
            ' "PIS/PASEP" gives "40PIS00001" and "COFINS" gives "40COF00001", the same for every
            ' insert of a type.
            objCodigo.NUM = "40" & Convert.ToString(VB.Mid(cmbTipo.Text, 1, 3)) & "00001"
            ' An empty text becomes " ", which Trim then reduces to "", so blanks reach the
            ' repository as empty strings.
            objCodigo.DESCRI = Trim(IIf(String.IsNullOrEmpty(txtNome.Text), " ", txtNome.Text))
            objCodigo.UN = Trim(IIf(String.IsNullOrEmpty(txtUnidade.Text), " ", txtUnidade.Text))
            ' Comma decimals become dots: "12,50" is sent as "12.50".
            objCodigo.VALOR = Trim(IIf(String.IsNullOrEmpty(txtValor.Text), " ", Replace(txtValor.Text, ",", ".")))
            ' The picker value passes through its string form and back into a DateTime.
            objCodigo.DATANOVA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(txtData.Value), DateTime.Now, txtData.Value)))



            ' Exceptions from the repository are caught below, shown and returned as False;
            ' reaching Return True means Insert_2 finished without throwing.
            rCodigo.Insert_2(objCodigo)
            Return True
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function
	
	Private Function lUpdate() As Boolean
        Dim objCodigo As New dalmera.ENTIDADE.entidadeCodigo
        Dim rCodigo As New dalmera.BLL.Repositorio.repositorioCodigo()

		Try
            ' NUM comes from vCodOld, not the combo, so an update keeps the code of the record
            ' that was loaded.
            objCodigo.NUM = Trim(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld))
            objCodigo.DESCRI = Trim(IIf(String.IsNullOrEmpty(txtNome.Text), " ", txtNome.Text))
            objCodigo.UN = Trim(IIf(String.IsNullOrEmpty(txtUnidade.Text), " ", txtUnidade.Text))
            objCodigo.VALOR = Trim(IIf(String.IsNullOrEmpty(txtValor.Text), " ", Replace(txtValor.Text, ",", ".")))
            objCodigo.DATANOVA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(txtData.Value), DateTime.Now, txtData.Value)))
            ' SITUACAO carries the date captured at load time, before edits, or today's short date
            ' when none exists; DATANOVA carries the edited date.
            objCodigo.SITUACAO = Trim(IIf(String.IsNullOrEmpty(vDataOld), DateTime.Now.ToShortDateString, vDataOld))
            rCodigo.Update_2(objCodigo)

            Return True
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function
	
	''' <summary>
	''' Returns True when Delete_1 completes without an exception; errors are shown here and turned
	''' into False, which btExcluir reports.
	''' </summary>
	Private Function lDelete(ByRef objCodigo As dalmera.ENTIDADE.entidadeCodigo) As Boolean

        Dim rCodigo As New dalmera.BLL.Repositorio.repositorioCodigo()

        Try
            rCodigo.Delete_1(objCodigo)
            Return True
        Catch excption As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
