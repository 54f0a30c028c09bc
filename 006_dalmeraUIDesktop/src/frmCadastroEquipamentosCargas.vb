' Maintains equipment load records (code, equipment name and load in W) on one screen, with a list
' on one frame and an edit panel on another. The list is filled from repositorioCargaEquipamento,
' and opening a row copies it into the text boxes by its key. The vNew flag, set when the user
' picks New or edit, decides whether Save inserts or updates. After every successful save or
' delete the list is rebuilt and the edit panel hidden. A calling form stored in vfrmOld through
' SetaEquipCarga is disabled on load, re-enabled on close and then has RetornoEquip called on it,
' so SetaEquipCarga must run before the form loads.
Option Explicit On

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Friend Class frmCadastroEquipamentosCargas
	''' <summary>
	''' Receives each row created by AddListItem through its ByRef parameter; after a reload it
	''' holds the last row added.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Key (the equipment code as text) of the row last opened for editing, set by both lEdit
	''' overloads and by PreencherValoresList.
	''' </summary>
	Dim vCodigo As String
	Private vResp As Short
	''' <summary>
	''' True after lNew and False after an edit is opened; cmdSalvar_Click reads it to choose
	''' lInsert or lUpdate.
	''' </summary>
	Dim vNew As Boolean


	
	''' <summary>
	''' Also re-run by cmdExcluir_Click after a delete, so everything here must tolerate repeated
	''' calls.
	''' </summary>
	Private Sub frmCadastroCargas_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			
			'Fechando o Form Anterior
			If Not vfrmOld Is Nothing Then
				' Only a caller with this exact name is locked; FormClosed applies the same name
				' test before unlocking it and calling RetornoEquip.
				If vfrmOld.Name = "frmCargaInstalada" Then
					vfrmOld.Enabled = False
				End If
			End If
			
			IniciaCadastroCargas
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: FrmCadastroBairros_Load" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	
	Private Sub lvwCargasEquipamentos_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwCargasEquipamentos.ColumnClick
		Dim lvwMedidores As ColumnHeader
		lvwMedidores = Me.lvwCargasEquipamentos.Columns(eventArgs.Column)
		Try
			
			' A new comparer is built for the clicked column index on each click, so the list is
			' always re-sorted by the column just clicked.
			Me.lvwCargasEquipamentos.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
			Me.lvwCargasEquipamentos.Sort()
			
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lvwCargasEquipamentos_ColumnClick" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub lvwCargasEquipamentos_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwCargasEquipamentos.DoubleClick
		Try
			' Guards an empty list; the row opened is the focused item, which lAtualizaList sets
			' to the first row after every reload.
			If Me.lvwCargasEquipamentos.Items.Count > 0 Then
				Me.cmdNovo.Enabled = True
				' While a row is open, Edit is disabled and Delete stays enabled, so the record on
				' screen can still be removed.
				Me.cmdEditar.Enabled = False
				Me.cmdExcluir.Enabled = True
				vNew = False
				
				' The item Name is the equipment code, because AddListItem passes the code as the
				' item key.
				lEdit(lvwCargasEquipamentos.FocusedItem.Name.Trim())
                SetaFrameEquipamento(True)
                'Setando foco em controle
                txtEquipamento.Focus()
			End If
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lvwCargasEquipamentos_DoubleClick" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
		Try
			lNew
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: cmdNovo_Click" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdEditar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditar.Click
		Try
			lEdit
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: cmdEditar_Click" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try

            'Validação de Campos Obrigatorios
            If Trim(txtEquipamento.Text) = "" Then
                MessageBox.Show("Por favor, digite o nome do equipamento.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtEquipamento.Focus()
                Exit Sub
            End If

            If Trim(txtCarga.Text) = "" Then
                MessageBox.Show("Por favor, digite a carga do equipamento.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtCarga.Focus()
                Exit Sub
            End If

            ' New and edit share this button; vNew is the only thing that tells them apart.
            If vNew Then
                If lInsert Then
                    MessageBox.Show("Carga criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Reloading hides the panel and rebuilds the list, so the new record appears
                    ' with the code the repository gave it.
                    IniciaCadastroCargas()
                Else
                    MessageBox.Show("Carga não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' On failure the panel stays open with the typed values, so the user can
                    ' correct them and save again.
                    Exit Sub
                End If
            Else
                If lUpdate Then
                    MessageBox.Show("Carga atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    IniciaCadastroCargas()
                Else
                    MessageBox.Show("Carga não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub
                End If
            End If


        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: cmdSalvar_Click" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
		Try
            lCancel()
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: cmdCancelar_Click" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim lEquipamentoCarga As New entidadeCargaEquipamento
		Try
			
			' YesNoCancel is used, but only Yes acts; No falls out of the Select and, like Cancel,
			' changes nothing.
			vResp = MessageBox.Show("Deseja Realmente Excluir a Carga de código: " & txtCodigo.Text & " ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            Select Case vResp
                Case Windows.Forms.DialogResult.Yes
                    ' Only the code is filled in; the repository Delete receives an entity with no
                    ' name or load.
                    lEquipamentoCarga.COD_EQUIPAMENTO = Convert.ToInt32(txtCodigo.Text)
                    If lDelete(lEquipamentoCarga) = False Then
                        MessageBox.Show("Carga não pode ser excluída!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        MessageBox.Show("Carga excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Reusing the Load handler hides the panel, reloads the list and resets
                        ' the buttons, and it also runs the caller-locking step again.
                        frmCadastroCargas_Load(Me, New EventArgs())
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    Exit Sub
            End Select
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: cmdExcluir_Click" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			lClose
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: cmdFechar_Click" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub frmCadastroCargas_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			
			'Fechando o Form Anterior
			If Not vfrmOld Is Nothing Then
				If vfrmOld.Name = "frmCargaInstalada" Then
					vfrmOld.Enabled = True
					' Lets the calling form react after this screen closes, once it is usable
					' again.
					vfrmOld.RetornoEquip()
				End If
			End If
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: frmCadastroCargas_FormClosed" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub frmCadastroCargas_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' With the edit panel open, ESC cancels the edit; with only the list showing, ESC
			' closes the form.
			If KeyAscii = 27 Then 'Se for ESC então
				If frameDados1.Visible = True Then
					cmdCancelar_Click(cmdCancelar, New System.EventArgs())
				Else
					cmdFechar_Click(cmdFechar, New System.EventArgs())
				End If
			ElseIf KeyAscii = 13 Then
				'Funçcao que faz o enter funcionar como Tab
				TabEnter(KeyAscii, eventArgs)
			End If
			
			' The possibly changed code is written back; a code of 0 swallows the key so it never
			' reaches the focused control.
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then eventArgs.Handled = True
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: frmCadastroCargas_KeyPress" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
    Private Sub txtCarga_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCarga.Enter
        Try

            With txtCarga
                ' Selecting all text on entry makes the first typed key replace the old value
                ' instead of adding to it.
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: txtCarga_Enter" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCarga_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCarga.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Only backspace (8) and the digits 0 to 9 (48 to 57) pass. For example '7' is 55 and
            ' is kept, while ',' is 44 and becomes 0 and is discarded, so loads are typed as whole
            ' numbers.
            If (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: txtCarga_KeyPress" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtEquipamento_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEquipamento.Enter
        Try

            With txtEquipamento
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: txtEquipamento_Enter" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


	Private Sub lAtualizaList()
        Dim objEquipCarga As entidadeCargaEquipamento
		Try
            ' The entity is declared but never created, so Nothing is what reaches the repository
            ' Select as the filter.
            CarregarGrid(objEquipCarga)
			
			' Selecting and focusing the first row gives FocusedItem a value, which the Edit
			' button and double-click depend on.
			If lvwCargasEquipamentos.Items.Count <> 0 Then ' alterado 07/04/2010
				lvwCargasEquipamentos.Focus()
				lvwCargasEquipamentos.Items(0).Selected = True
				lvwCargasEquipamentos.FocusedItem = lvwCargasEquipamentos.Items(0)
				lvwCargasEquipamentos.Items(0).EnsureVisible()
			End If
			
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lAtualizaList" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub


    Public Sub PrepararListView()
        Try
            ' Columns are rebuilt on every load, and their order (code, equipment, load) is what
            ' PreencherValoresList reads as SubItems 1 and 2.
            lvwCargasEquipamentos.Items.Clear()
            lvwCargasEquipamentos.Columns.Clear()
            lvwCargasEquipamentos.Columns.Add(String.Empty, "Código", 50)
            lvwCargasEquipamentos.Columns.Add(String.Empty, "Equipamento", 100)
            lvwCargasEquipamentos.Columns.Add(String.Empty, "Carga (W)", 100)
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: PrepararListView" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each call clears the list and adds one row per entity the repository Select returns, in the
    ''' order it returns them.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objCargaEquipamento As entidadeCargaEquipamento)

        Try
            PrepararListView()

            For Each itemResult As entidadeCargaEquipamento In New BLL.Repositorio.repositorioCargaEquipamento().Select(objCargaEquipamento)
                AddListItem(mItem, itemResult)
            Next
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: CarregarGrid" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objCargaEquipamento As entidadeCargaEquipamento)
        Try
            ' The code is used both as the item key (its Name) and as its visible text; the empty
            ' third argument is the image key.
            xItem = lvwCargasEquipamentos.Items.Add(objCargaEquipamento.COD_EQUIPAMENTO.ToString(), objCargaEquipamento.COD_EQUIPAMENTO.ToString(), String.Empty)

            If String.IsNullOrEmpty(objCargaEquipamento.EQUIPAMENTO) Then
                ' A single space stands in for a missing value, so every row always has both
                ' subitems and the indexed reads in PreencherValoresList do not fail.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCargaEquipamento.EQUIPAMENTO)
            End If

            If String.IsNullOrEmpty(objCargaEquipamento.CARGA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCargaEquipamento.CARGA)
            End If

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: AddListItem" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Scans every row and copies the one whose Name equals the given key into the text boxes. For
    ''' example, key "12" fills txtCodigo with "12". When nothing matches, the boxes keep their
    ''' previous contents.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        Dim itmX As ListViewItem
        vCodigo = Items
        Try

            For Each itmX In lvwCargasEquipamentos.Items
                If itmX.Name = vCodigo Then
                    ' Empty cells are shown as a single space rather than left blank.
                    txtCodigo.Text = IIf(String.IsNullOrEmpty(itmX.Text), Space(1), itmX.Text)
                    txtEquipamento.Text = IIf(String.IsNullOrEmpty(itmX.SubItems(1).Text), Space(1), itmX.SubItems(1).Text)
                    txtCarga.Text = IIf(String.IsNullOrEmpty(itmX.SubItems(2).Text), Space(1), itmX.SubItems(2).Text)
                End If
            Next
            itmX = Nothing

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: PreencherValoresList" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The overload taking a key only loads the values; button states and the edit panel are
    ''' handled by its callers.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item

        Try
            PreencherValoresList(vCodigo)
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lEdit" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    Private Sub lNew()
        Try
            ' txtCodigo is cleared because an insert does not use it; the repository supplies the
            ' code.
            vNew = True
            cmdNovo.Enabled = False
            cmdEditar.Enabled = False
            cmdExcluir.Enabled = False

            lClear()
            SetaFrameEquipamento(True)
            'Setando foco em controle
            txtEquipamento.Focus()
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lNew" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
	
    Private Sub lClear()


        Try
            txtCodigo.Text = String.Empty
            txtEquipamento.Text = String.Empty
            txtCarga.Text = String.Empty
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lClear" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
	
    ''' <summary>
    ''' Only the buttons and panel are reset; the text boxes and vNew keep their values until the
    ''' next New or edit.
    ''' </summary>
    Private Sub lCancel()
        Try
            cmdNovo.Enabled = True
            cmdEditar.Enabled = True
            cmdExcluir.Enabled = True
            SetaFrameEquipamento(False)
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lCancel" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' The parameterless overload is used by the Edit button and repeats what double-click does on
    ''' the focused row.
    ''' </summary>
    Private Sub lEdit()

        Try
            vNew = False
            cmdNovo.Enabled = True
            cmdEditar.Enabled = False
            cmdExcluir.Enabled = True

            lEdit(lvwCargasEquipamentos.FocusedItem.Name.Trim())

            SetaFrameEquipamento(True)
            'Setando foco em controle
            txtEquipamento.Focus()
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lEdit" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    Private Sub lClose()
        
        Try
            Me.Close()
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lClose" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub IniciaCadastroCargas()
		
		Try
			SetaFrameEquipamento (False)
			lAtualizaList()
			cmdNovo.Enabled = True
			' Edit and Delete start disabled even though the first row is selected. Delete is
			' re-enabled by opening a row; Edit is re-enabled only by cancelling an edit.
			cmdEditar.Enabled = False
			cmdExcluir.Enabled = False
		Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: IniciaCadastroCargas" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub SetaFrameEquipamento(ByVal ablnMostrar As Boolean)
		
		Try
            
			' The edit panel and the list frame are kept mutually exclusive, and the panel's
			' Visible state is what the ESC handling tests.
			If ablnMostrar = True Then
				frameDados1.Visible = True
				frameDados1.Enabled = True
				frame.Enabled = False
            Else
				frameDados1.Visible = False
				frameDados1.Enabled = False
				frame.Enabled = True
            End If
               
        Catch excpt As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: SetaFrameEquipamento" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	
    Private Function lInsert() As Boolean
        Dim lEquipamentoCarga As New entidadeCargaEquipamento
        Dim daoEquipCarga As New BLL.Repositorio.repositorioCargaEquipamento
        Try
            ' An empty box becomes a space and then Trim turns it back into an empty string.
            lEquipamentoCarga.EQUIPAMENTO = Trim(IIf(String.IsNullOrEmpty(txtEquipamento.Text), Space(1), txtEquipamento.Text))
            ' The load text is converted to Double; for example "1500" becomes 1500.0. Text that
            ' cannot be converted throws, and the catch turns that into a False result.
            lEquipamentoCarga.CARGA = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtCarga.Text), Space(1), txtCarga.Text)))
            daoEquipCarga.Insert(lEquipamentoCarga)
            ' Any exception from the conversions or from the repository is shown here and the
            ' function returns False, so the caller then shows its own failure message as well.
            lInsert = True
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lInsert" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lInsert = False
        End Try
    End Function

    Private Function lUpdate() As Boolean
        Dim lEquipamentoCarga As New entidadeCargaEquipamento
        Dim daoEquipCarga As New BLL.Repositorio.repositorioCargaEquipamento
        Try
            ' The record is identified by the code in txtCodigo, so "12" updates the record with
            ' code 12; the other two fields replace its stored values.
            lEquipamentoCarga.COD_EQUIPAMENTO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), Space(1), txtCodigo.Text)))
            lEquipamentoCarga.EQUIPAMENTO = Trim(IIf(String.IsNullOrEmpty(txtEquipamento.Text), Space(1), txtEquipamento.Text))
            lEquipamentoCarga.CARGA = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(txtCarga.Text), Space(1), txtCarga.Text)))

            daoEquipCarga.Update(lEquipamentoCarga)
            lUpdate = True
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lUpdate" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' Returns True unless the repository Delete throws; in that case the error is shown here
    ''' first.
    ''' </summary>
    Private Function lDelete(ByRef objCargaEquipamento As entidadeCargaEquipamento) As Boolean
        Dim daoEquipCarga As New BLL.Repositorio.repositorioCargaEquipamento
        Try
            daoEquipCarga.Delete(objCargaEquipamento)
            lDelete = True
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: lDelete" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lDelete = False
        End Try
    End Function

    Public Sub SetaEquipCarga(ByRef afrmQuemChama As Form)

        Try
            ' Stores the caller that Load disables and FormClosed re-enables, so this has to be
            ' called before the form is shown.
            vfrmOld = afrmQuemChama
        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description  & " - Rotina: SetaEquipCarga" , "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
End Class
