' Windows Forms screen that lists tariff records filtered by a tariff group and a reference date,
' and lets the user pick one row, change its value and save it through repositorioTarifa. Changing
' the group or the date, or using the search button, calls lAtualizaList. That method turns the
' two combos into a filter entity and calls CarregarGrid, which rebuilds the list one row per
' record. A double-click copies the focused row into the module-level "Old" fields, OK writes the
' typed value back into that row and vValorOld, and Save sends those fields, not the text box, to
' lInsert or lUpdate. Most routines catch exceptions and show a message naming the routine.
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.BLL
Imports dalmera.UI.Desktop.moduleGlobal

Friend Class frmCadastroTarifas
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives, through the ByRef argument of AddListItem, the row most recently added by
    ''' CarregarGrid; cmdOK_Click and PreencherValoresList declare their own local mItem, which
    ''' hides this one.
    ''' </summary>
    Dim mItem As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Name of the row being edited, which AddListItem sets to the record's NUM; set by lEdit and
    ''' PreencherValoresList and reset from vCodOld in cmdOK_Click.
    ''' </summary>
    Dim vCodigo As String
    Dim vResp As Short
    ''' <summary>
    ''' Chooses between lInsert (True) and lUpdate (False) in cmdSalvar_Click; a double-click on a
    ''' row sets it to False.
    ''' </summary>
    Dim vNew As Boolean
    ''' <summary>
    ''' The first four hold the selected row's code, description, limit and value, filled by
    ''' PreencherValoresList and read by lInsert/lUpdate; the last three hold the date, group prefix
    ''' and prefix length worked out by lAtualizaList.
    ''' </summary>
    Dim vCodOld, vDescricaoOld, vLimitOld, vValorOld, vReferenciaOld, vNumOld, vCodTar As String

	''' <summary>
	''' The group combo must be filled before SelectedIndex = 0, or the assignment throws and the
	''' catch below reports it; the list is refreshed before cmbData gets today's date.
	''' </summary>
	Private Sub frmCadastroTarifas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Call PreencheCombobox()
            Me.cmbGrupoTarifario.SelectedIndex = 0
			Call lAtualizaList()
            Me.cmbData.Text = System.DateTime.Now.ToShortDateString()
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadastroTarifas_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Sorts by the clicked column; a new ListViewItemComparer is built on every click, so the
	''' column index is the only state the sort keeps.
	''' </summary>
	Private Sub lvwTarifas_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwTarifas.ColumnClick
		Dim objListViewColumnHeader As System.Windows.Forms.ColumnHeader = Me.lvwTarifas.Columns(eventArgs.Column)
		Try
            Me.lvwTarifas.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            Me.lvwTarifas.Sort()
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwTarifas_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

    ''' <summary>
    ''' Loads the focused row into the edit fields, shows its description in the label and selects
    ''' all of txtValor so typing replaces the old value.
    ''' </summary>
    Private Sub lvwTarifas_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwTarifas.DoubleClick
        With Me
            Try
                If .lvwTarifas.Items.Count > 0 Then
                    vNew = False
                    Call lEdit(.lvwTarifas.FocusedItem.Name.Trim())
                    .lblNomeTarifa.Text = vDescricaoOld & ":"
                    With .txtValor
                        .Focus()
                        .SelectionStart = 0
                        .SelectionLength = Len(.Text)
                    End With
                End If

            Catch Exp As Exception
                MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwTarifas_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End With
    End Sub

	''' <summary>
	''' The selected item is cast to entidadeTarifa and its DESCRI is used, so the combo must hold
	''' entities; for a DESCRI starting "01AP", "01AP" goes to PreencherTarifa with cmbData.
	''' </summary>
	Private Sub cmbGrupoTarifario_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbGrupoTarifario.SelectedIndexChanged
        Dim objTarifa As New entidadeTarifa()
		Try
            ' A DESCRI of Nothing gives an empty string here, which passes the placeholder test
            ' below.
            Dim grupoTarifario As String = Convert.ToString(CType(Me.cmbGrupoTarifario.SelectedItem, entidadeTarifa).DESCRI)
            If Trim$(grupoTarifario.ToUpper) <> "SELECIONE" Then
                Call lAtualizaList()
                objTarifa.NUM = Mid$(grupoTarifario, 1, 4)
                Call PreencherTarifa(Me.cmbData, objTarifa)
            End If
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbGrupoTarifario_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmbData_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbData.SelectedIndexChanged
		Try
            Call lAtualizaList()
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbData_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Blank text is left alone; text that parses as a date is rewritten as two-digit day and month
	''' with a four-digit year; anything else is cleared, which lAtualizaList then treats as no date
	''' filter.
	''' </summary>
	Private Sub cmbData_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbData.Leave
		Try
            If Len(Trim$(Me.cmbData.Text)) = 0 Then
                Exit Sub
            End If
            If IsDate(Me.cmbData.Text) Then
                Me.cmbData.Text = Format$(System.Convert.ToDateTime(Me.cmbData.Text), "dd/MM/yyyy")
            Else
                Me.cmbData.Text = String.Empty
            End If
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbData_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdBuscar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Click
		Try
			Call lAtualizaList()
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' The list is refreshed when the button gets focus as well as when it is clicked.
	''' </summary>
	Private Sub cmdBuscar_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscar.Enter
		Try
			Call lAtualizaList()
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscar_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

		vCodigo = vCodOld
		Try
			If Me.lvwTarifas.Items.Count > 0 Then
				Dim mItem As System.Windows.Forms.ListViewItem
                For Each mItem In Me.lvwTarifas.Items
                    If mItem.Name = vCodigo Then
                        ' The value is formatted with group separators and two decimals, for
                        ' example 1234.5 as 1,234.50 with the separators of the current culture.
                        mItem.SubItems(2).Text = Format$(Convert.ToDouble(Me.txtValor.Text), "#,##0.00")
                        vValorOld = mItem.SubItems(2).Text
                    End If
                Next mItem
			End If
		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdOK_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			Call lClose()
		Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' A blank date stops the save, puts today's date back and returns focus to the combo.
	''' Otherwise the save reads the Old fields, so the value in txtValor is only saved after OK has
	''' copied it into vValorOld.
	''' </summary>
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		Try
            If CShort(Len(Trim(Me.cmbData.Text))) = 0 Then
                MessageBox.Show("É necessário informar a data de cadastramento!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cmbData.Text = System.DateTime.Now.ToShortDateString()
                Me.cmbData.Focus()
            Else
                If vNew Then
                    If Me.lInsert Then
                        MessageBox.Show("Tarifa criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.lblNomeTarifa.Text = "Salvamento concluído!"
                        Me.txtValor.Text = "0,00"
                    Else
                        MessageBox.Show("Tarifa não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    If Me.lUpdate Then
                        MessageBox.Show("Tarifa atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.lblNomeTarifa.Text = "Salvamento concluído!"
                        Me.txtValor.Text = "0,00"
                    Else
                        MessageBox.Show("Tarifa não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

		Catch Exp As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

		End Try

	End Sub

    ''' <summary>
    ''' Enter (13) is passed to TabEnter and Esc (27) closes the form through the Fechar handler;
    ''' the form sees keys typed in child controls only if KeyPreview is on.
    ''' </summary>
    Private Sub frmCadastroTarifas_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            If KeyAscii = 13 Then

                Call TabEnter(KeyAscii, eventArgs)

            ElseIf KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
            ' KeyAscii may have been changed by TabEnter; writing it back and marking the event
            ' handled when it is 0 is what suppresses the key.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadastroTarifas_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the combos into a filter and reloads the grid. Group text starting "01AP" keeps 6
    ''' characters and so does any group outside "01A"; other text starting "01A" keeps 4. With no
    ''' date, both date and group are cleared and the grid loads unfiltered.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim objTarifa As New entidadeTarifa()
        Try
            If Trim(Me.cmbData.Text.ToUpper) = String.Empty Then
                vReferenciaOld = String.Empty
            Else
                vReferenciaOld = Trim(Me.cmbData.Text.ToUpper)
            End If
            If Trim(Me.cmbGrupoTarifario.Text.ToUpper) = "SELECIONE" Or Trim(Me.cmbGrupoTarifario.Text.ToUpper) = String.Empty Then
                vNumOld = String.Empty
            Else
                vNumOld = cmbGrupoTarifario.Text
            End If
            If Len(Trim(vReferenciaOld)) > 0 Then
                If Mid(vNumOld, 1, 3) = "01A" Then
                    vCodTar = "4"
                    If Mid(vNumOld, 1, 4) = "01AP" Then
                        vCodTar = "6"
                    End If

                Else
                    vCodTar = "6"
                End If

                vNumOld = Mid(vNumOld, 1, CInt(vCodTar))
            Else
                vReferenciaOld = String.Empty
                vNumOld = String.Empty
            End If
            ' This text is what the combo shows when it holds an entity rather than a date string,
            ' so it is treated as no date.
            If vReferenciaOld = "DALMERA.ENTIDADE.ENTIDADETARIFA" Then vReferenciaOld = String.Empty
            If vReferenciaOld = String.Empty Then
                ' The minimum DateTime value stands for "no date" in the filter.
                objTarifa.REFERENCIA = Convert.ToDateTime("01/01/0001")
            Else
                objTarifa.REFERENCIA = Convert.ToDateTime(vReferenciaOld)
            End If

            If vNumOld = String.Empty Then
                objTarifa.NUM = String.Empty
                objTarifa.NUM_OITO = String.Empty
            Else
                ' vCodTar is compared to the number 4. A 4-character prefix gets six zeros and a
                ' 6-character prefix gets four, so "01AB" becomes "01AB000000" and "01APXY"
                ' becomes "01APXY0000", both 10 characters.
                objTarifa.NUM = vNumOld & Strings.Left("000000", IIf(vCodTar = 4, 6, 4))
                objTarifa.NUM_OITO = vCodTar
                objTarifa.LIMITKWH = vNumOld
            End If
            Call CarregarGrid(objTarifa)
            ' After a reload the first row is selected and focused, so a double-click without
            ' choosing a row edits row 0.
            If Me.lvwTarifas.Items.Count <> 0 Then
                Me.lvwTarifas.Focus()
                Me.lvwTarifas.Items.Item(0).Selected = True
                Me.lvwTarifas.FocusedItem = Me.lvwTarifas.Items.Item(0)
                Me.lvwTarifas.Items.Item(0).EnsureVisible()
            End If

        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Clears rows and columns and adds the four columns whose indexes 0 to 3 AddListItem fills and
    ''' PreencherValoresList and cmdOK_Click read.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            Me.lvwTarifas.Items.Clear()
            Me.lvwTarifas.Columns.Clear()
            Me.lvwTarifas.Columns.Add(String.Empty, "Código", 100)
            Me.lvwTarifas.Columns.Add(String.Empty, "Descrição", 100)
            Me.lvwTarifas.Columns.Add(String.Empty, "Valor", 100)
            Me.lvwTarifas.Columns.Add(String.Empty, "Limite kWh", 100)
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list from repTarifa.Select_2 using the filter from lAtualizaList; the Using
    ''' block disposes the enumerator even if AddListItem or the query throws.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objTarifa As entidadeTarifa)
        Try
            Call PrepararListView()

            Dim repTarifa As repositorioTarifa = New repositorioTarifa()

            Using tarifa As IEnumerator(Of entidadeTarifa) = repTarifa.Select_2(objTarifa).GetEnumerator()

                Do While (tarifa.MoveNext)
                    Call AddListItem(mItem, tarifa.Current)
                Loop

            End Using

        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' NUM is both key and text of the row, which is what the code lookups match on. Empty
    ''' description, value or limit becomes one space, so every row has subitems 1 to 3 and the
    ''' reads by index never fail. The value is written with CStr, unformatted, until OK reformats
    ''' it.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As System.Windows.Forms.ListViewItem, ByRef objTarifa As entidadeTarifa)
        Try
            xItem = Me.lvwTarifas.Items.Add(objTarifa.NUM.ToString(), objTarifa.NUM.ToString(), "")
            If String.IsNullOrEmpty(objTarifa.DESCRI) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objTarifa.DESCRI)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objTarifa.VALOR)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(CStr(objTarifa.VALOR))
            End If
            If String.IsNullOrEmpty(objTarifa.LIMITKWH) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objTarifa.LIMITKWH)
            End If
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scans every row rather than stopping at the first match, so if two rows share the code the
    ''' last one's values stay in the fields. Empty cells become a space, or "0" for the value.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Try
            Dim mItem As System.Windows.Forms.ListViewItem
            For Each mItem In Me.lvwTarifas.Items
                If mItem.Name = vCodigo Then
                    vCodOld = CType(IIf(String.IsNullOrEmpty(mItem.Text), " ", mItem.Text), String)
                    vDescricaoOld = CType(IIf(String.IsNullOrEmpty(mItem.SubItems(1).Text), " ", mItem.SubItems(1).Text), String)
                    txtValor.Text = CType(IIf(String.IsNullOrEmpty(mItem.SubItems(2).Text), "0", mItem.SubItems(2).Text), String)
                    vValorOld = CType(IIf(String.IsNullOrEmpty(mItem.SubItems(2).Text), "0", mItem.SubItems(2).Text), String)
                    vLimitOld = CType(IIf(String.IsNullOrEmpty(mItem.SubItems(3).Text), " ", mItem.SubItems(3).Text), String)
                End If
            Next mItem
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Records the code and delegates; the double-click handler relies on the fields being filled
    ''' before it reads vDescricaoOld.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            Call PreencherValoresList(vCodigo)
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the group combo through PreencherTarifa with only the combo argument, unlike the call
    ''' in the group handler that also passes an entity.
    ''' </summary>
    Private Sub PreencheCombobox()
        Try
            Call PreencherTarifa(Me.cmbGrupoTarifario)

        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new record from the Old fields and the date combo. A blank limit is sent as the
    ''' text "NULL". DATANOVA gets the date as a day/month/year string and REFERENCIA as a DateTime.
    ''' It returns True only if Insert does not throw; any exception shows a message and returns
    ''' False, and cmdSalvar_Click then shows its own failure message.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objTarifa As New entidadeTarifa()
        Dim repTarifa As New repositorioTarifa()
        Try
            objTarifa.NUM = Trim(CType(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld), String))
            objTarifa.DESCRI = Trim(CType(IIf(String.IsNullOrEmpty(vDescricaoOld), " ", vDescricaoOld), String))
            objTarifa.LIMITKWH = Trim(CType(IIf(Trim(vLimitOld) = String.Empty, "NULL", vLimitOld), String))
            objTarifa.DATANOVA = Trim(CType(IIf(String.IsNullOrEmpty(cmbData.Text), System.DateTime.Now.ToShortDateString(), Format$(System.Convert.ToDateTime(cmbData.Text), "dd/MM/yyyy")), String))
            objTarifa.REFERENCIA = Convert.ToDateTime(Trim(CType(IIf(String.IsNullOrEmpty(Me.cmbData.Text), System.DateTime.Now, Me.cmbData.Text), String)))
            ' vValorOld is parsed with the current culture, so it must use the same separators
            ' that Format$ in cmdOK_Click produced.
            objTarifa.VALOR = Convert.ToDouble(Trim(CType(IIf(String.IsNullOrEmpty(vValorOld), "0", vValorOld), String)))

            repTarifa.Insert(objTarifa)
            lInsert = True
        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lInsert = False
        End Try
    End Function

    ''' <summary>
    ''' Same mapping as lInsert, plus NUM_OITO copied from NUM and UN from the date string; True
    ''' only if Update does not throw, and False after any exception is reported.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objTarifa As New entidadeTarifa()
        Dim repTarifa As New repositorioTarifa()
        Try
            objTarifa.NUM = Trim(CType(IIf(String.IsNullOrEmpty(vCodOld), " ", vCodOld), String))
            objTarifa.DESCRI = Trim(CType(IIf(String.IsNullOrEmpty(vDescricaoOld), " ", vDescricaoOld), String))
            objTarifa.LIMITKWH = Trim(CType(IIf(Trim(vLimitOld) = String.Empty, "NULL", vLimitOld), String))
            objTarifa.DATANOVA = Trim(CType(IIf(String.IsNullOrEmpty(Me.cmbData.Text), System.DateTime.Now.ToShortDateString(), Format$(System.Convert.ToDateTime(Me.cmbData.Text), "dd/MM/yyyy")), String))
            objTarifa.REFERENCIA = Convert.ToDateTime(Trim(CType(IIf(String.IsNullOrEmpty(Me.cmbData.Text), System.DateTime.Now, Me.cmbData.Text), String)))
            objTarifa.VALOR = Convert.ToDouble(Trim(CType(IIf(String.IsNullOrEmpty(vValorOld), "0", vValorOld), String)))
            objTarifa.NUM_OITO = objTarifa.NUM
            objTarifa.UN = objTarifa.DATANOVA

            repTarifa.Update(objTarifa)
            lUpdate = True

        Catch Exp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lUpdate = False
        End Try

    End Function

End Class
