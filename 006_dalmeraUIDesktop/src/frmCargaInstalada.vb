' Edits the installed electrical load of one unit. SetaCarga takes the unit id, group and header
' values, disables the calling form and fills a list of equipment, each with its power and a
' quantity that starts at 0. Double-clicking a row copies its quantity into the text box, and
' Adicionar writes the box back to that row and shows power times quantity. Saving deletes through
' the repository by unit id and group, then inserts one record per listed row. The equipment
' button saves, then opens the equipment form with this form. RetornoEquip reloads the list.
Option Strict Off
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmCargaInstalada
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Receives the item created by each AddListItem call; only the last one stays here.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Key (equipment code) of the row last read or written by lEdit or lSave.
	''' </summary>
	Private vCodigo As String
	Private vResp As Short
	''' <summary>
	''' Per-row values that GravarCarga copies from the list for lInsert to read, so both must be
	''' set before each insert.
	''' </summary>
	Private glngCodEquipamento, glngQtd As Integer
	''' <summary>
	''' Load shown on the label. cmdAdicionar resets it to 0 before adding the edited row, so it
	''' holds only that row's power times quantity.
	''' </summary>
	Private gdblCarga As Double
	''' <summary>
	''' Unit id and group set by SetaCarga; they key both the delete and every insert.
	''' </summary>
	Private glngUnidId As Integer
	Private gstrGrupo As String
	''' <summary>
	''' True only after the delete and every insert succeed; set to False on any failure.
	''' </summary>
	Private gblnGravou As Boolean

	''' <summary>
	''' The list is filled only by SetaCarga and RetornoEquip, so a caller must call SetaCarga
	''' before the form is used.
	''' </summary>
	Private Sub frmCargaInstalada_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			
		Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub lvwCargasInstaladas_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwCargasInstaladas.ColumnClick
        Dim thColumn As ColumnHeader = lvwCargasInstaladas.Columns(eventArgs.Column)
		Try
            'O Objeto de acesso abaixo é definido em moduleGlobal
            lvwCargasInstaladas.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwCargasInstaladas.Sort()
		Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

	Private Sub lvwCargasInstaladas_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwCargasInstaladas.DoubleClick
		Try
			' The count check matters because FocusedItem is Nothing on an empty list. After
			' loading, lAtualizaList focuses the first row, so it is set otherwise.
			If lvwCargasInstaladas.Items.Count > 0 Then
                ' Enables Adicionar so the quantity typed next can be written back to this row.
                cmdAdicionar.Enabled = True
                Call lEdit(lvwCargasInstaladas.FocusedItem.Name.Trim)
			End If
		Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

    Private Sub cmdEquip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEquip.Click
		Try
			' Saving comes first because the list can be reloaded through RetornoEquip, and a
			' reload resets every quantity to 0.
			Call GravarCarga()
			Call frmCadastroEquipamentosCargas.SetaEquipCarga(Me)
			frmCadastroEquipamentosCargas.Show()
		Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

    Private Sub cmdGravar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravar.Click
		Try
			Call GravarCarga()
            ' The form closes whatever the answer to the save prompt, so choosing No or Cancel
            ' discards the edits.
            cmdCancelar_Click(cmdCancelar, New System.EventArgs())
		Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
		End Try
	End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
		Try
            lClose()
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub cmdAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdicionar.Click
        Try
            ' Example: a row with power 100 and quantity typed as 3 gives 300, shown as "Carga:
            ' 300 W". Values are not accumulated across rows.
            gdblCarga = 0
            If lvwCargasInstaladas.Items.Count > 0 Then
                Call lSave(lvwCargasInstaladas.FocusedItem.Name.Trim)
            End If
            lbllCargaInstalada.Text = "Carga: " & gdblCarga & " W"
        Catch excp As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
        
    End Sub

    Private Sub lAtualizaList()
        Dim objCargaEquipamento As New entidadeCargaEquipamento

        Try
            Call CarregarGrid(objCargaEquipamento)
            ' Selecting and focusing row 0 gives the double-click and Adicionar handlers a
            ' FocusedItem to read.
            If Not lvwCargasInstaladas.Items.Count = 0 Then
                lvwCargasInstaladas.Focus()
                lvwCargasInstaladas.Items(0).Selected = True
                lvwCargasInstaladas.FocusedItem = lvwCargasInstaladas.Items(0)
                lvwCargasInstaladas.Items(0).EnsureVisible()
            End If
        Catch eSQL As Exception
        End Try
    End Sub

    Sub PrepararListView()
        Try
            lvwCargasInstaladas.Items.Clear()
            ' Only three columns are defined, so the code stored as the fourth value of each row
            ' is kept for saving but not displayed.
            lvwCargasInstaladas.Columns.Clear()
            lvwCargasInstaladas.Columns.Add(String.Empty, "Equipamento", 100)
            lvwCargasInstaladas.Columns.Add(String.Empty, "Potência (W)", 50)
            lvwCargasInstaladas.Columns.Add(String.Empty, "Qtde", 50)
        Catch eSQL As Exception
        End Try
       
    End Sub

    Sub CarregarGrid(ByRef objCargaEquipamento As entidadeCargaEquipamento)
        Try
            Call PrepararListView()
            ' The entity passed in is the Select argument. The same ByRef variable then serves as
            ' the loop variable, so the caller's object ends up as the last row returned. Any
            ' error stops loading silently, leaving a partial list.
            For Each objCargaEquipamento In New repositorioCargaEquipamento().Select(objCargaEquipamento)
                Call AddListItem(mItem, objCargaEquipamento)
            Next
        Catch eSQL As Exception
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objCargaEquipamento As entidadeCargaEquipamento)
        Try
            ' The equipment code becomes the item key, which the lookup methods match against
            ' Name. The third argument is an empty image key.
            xItem = lvwCargasInstaladas.Items.Add(objCargaEquipamento.COD_EQUIPAMENTO.ToString, objCargaEquipamento.EQUIPAMENTO.ToString, String.Empty)
            If String.IsNullOrEmpty(objCargaEquipamento.CARGA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCargaEquipamento.CARGA)
            End If
            ' Quantity always starts at 0, so any reload loses the quantities typed earlier.
            xItem.SubItems.Add("0")
            ' Subitem 3 holds the code again as text, and GravarCarga reads it from there for each
            ' insert.
            If String.IsNullOrEmpty(Convert.ToString(objCargaEquipamento.COD_EQUIPAMENTO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objCargaEquipamento.COD_EQUIPAMENTO)
            End If
        Catch eSQL As Exception
        End Try
        
    End Sub

    Private Sub PreencherValoresList(ByRef Items As String)
        Dim objItem As ListViewItem
        vCodigo = Items

        Try
            For Each objItem In lvwCargasInstaladas.Items
                ' All rows are scanned. If two rows share a code, the last one's quantity ends up
                ' in the box.
                If objItem.Name = vCodigo Then
                    txtQtd.Text = IIf(String.IsNullOrEmpty(objItem.SubItems(2).Text), " ", objItem.SubItems(2).Text)
                End If
            Next
            objItem = Nothing
        Catch excp As Exception
        End Try
    End Sub

    Private Sub AdicionarValoresList(ByRef Items As String)
        Dim objItem As ListViewItem
        Dim dblValor As Double
        Dim lngQtd As Integer

        vCodigo = Items
        Try
            For Each objItem In lvwCargasInstaladas.Items
                If objItem.Name = vCodigo Then
                    objItem.SubItems(2).Text = txtQtd.Text
                    ' On a failed parse TryParse leaves lngQtd at 0, so the row is reset to "0"
                    ' and adds nothing. Example: "2" with power "60" adds 120.
                    If Not Integer.TryParse(objItem.SubItems(2).Text, lngQtd) Then objItem.SubItems(2).Text = "0"
                    ' A blank power (a single space) throws on conversion. The error is
                    ' swallowed, so that row adds nothing, even though the quantity is
                    ' already in subitem 2.
                    dblValor = objItem.SubItems(1).Text
                    gdblCarga = gdblCarga + (dblValor * lngQtd)
                End If
            Next
            objItem = Nothing
        Catch excp As Exception
        End Try
    End Sub

    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item

        Try
            Call PreencherValoresList(vCodigo)
        Catch excp As Exception
        End Try
    End Sub

    Private Sub lSave(ByRef Item As String)
        vCodigo = Item

        Try
            Call AdicionarValoresList(vCodigo)
        Catch excp As Exception
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch excp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the unit id and group used when saving, clears the load and the saved flag, fills the
    ''' four text boxes from the arguments, disables the calling form and loads the list.
    ''' </summary>
    Sub SetaCarga(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrNome As String, ByVal alngUnidId As Integer, ByVal astrGrupo As String, ByRef frmOld As System.Windows.Forms.Form)

        Try
            glngUnidId = alngUnidId
            gstrGrupo = astrGrupo
            gblnGravou = False
            gdblCarga = 0
            txtZona.Text = astrZona
            txtLivro.Text = astrLivro
            txtConta.Text = astrConta
            txtNome.Text = astrNome
            vfrmOld = frmOld
            vfrmOld.Enabled = False
            ' Str puts a leading space before non-negative numbers, so this shows "Carga:  0 W".
            lbllCargaInstalada.Text = "Carga: " & Str(gdblCarga) & " W"
            Call lAtualizaList()
        Catch excp As Exception
        End Try
        
    End Sub

    Private Sub GravarCarga()
        Dim objProprietario As ListViewItem
        Dim objCargaUnidade As New entidadeCargaUnidade

        Try
            ' The DialogResult is kept in a Short and compared with MsgBoxResult values, which are
            ' numerically equal for Yes and Cancel. Answering No matches neither branch, so
            ' nothing is saved.
            vResp = MessageBox.Show("Deseja Realmente inserir esta Carga ?", "Confirmação de Inclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If vResp = MsgBoxResult.Yes Then
                objCargaUnidade.UNID_ID = Convert.ToInt32(glngUnidId)
                objCargaUnidade.GRUPO = gstrGrupo
                ' Existing records for this unit and group are removed first, so the inserts
                ' replace them rather than add to them. If the delete fails, nothing is inserted.
                If Not lDelete(objCargaUnidade) Then
                    gblnGravou = False
                    Exit Sub
                End If

                ' A blank or non-numeric quantity is saved as 0. The code column must hold an
                ' integer; a blank or non-numeric code throws when assigned, which ends the save
                ' silently at that row. The delete has already run by then, and rows inserted
                ' before it remain.
                For Each objProprietario In lvwCargasInstaladas.Items
                    If Not Integer.TryParse(objProprietario.SubItems(2).Text, glngQtd) Then glngQtd = 0
                    glngCodEquipamento = IIf(String.IsNullOrEmpty(objProprietario.SubItems(3).Text), " ", objProprietario.SubItems(3).Text)

                    ' A failed insert stops at that row with no message, and the rows inserted
                    ' before it remain.
                    If Not lInsert() Then
                        gblnGravou = False
                        Exit Sub
                    End If
                Next

                objProprietario = Nothing
                gblnGravou = True
                MessageBox.Show("Carga inserida com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf vResp = MsgBoxResult.Cancel Then
                Exit Sub
            End If
        Catch excp As Exception
        End Try
    End Sub

    Sub RetornoEquip()
        Try
            ' Reloads the list from the repository, resetting every quantity to 0 and the
            ' selection to the first row.
            Call lAtualizaList()
        Catch excp As Exception
        End Try
    End Sub

    Private Function lInsert() As Boolean
        Dim objCargaUnidade As New entidadeCargaUnidade
        Dim dao As New repositorioCargaUnidade

        Try
            ' With Option Strict Off, each Integer value is turned into text and back by
            ' Convert.ToInt32. Any conversion or repository error returns False, which GravarCarga
            ' treats as a failed save.
            objCargaUnidade.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(glngUnidId), "0", glngUnidId)))
            objCargaUnidade.GRUPO = Trim(IIf(String.IsNullOrEmpty(gstrGrupo), " ", gstrGrupo))
            objCargaUnidade.COD_EQUIPAMENTO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(glngCodEquipamento), "0", glngCodEquipamento)))
            objCargaUnidade.QTD = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(glngQtd), "0", glngQtd)))

            Call dao.Insert(objCargaUnidade)

            Return True
        Catch excp As Exception
            Return False
        End Try

    End Function

    Private Function lDelete(ByRef objCargaUnidade As entidadeCargaUnidade) As Boolean
        Dim dao As New repositorioCargaUnidade

        Try
            ' Any exception from the repository returns False, so GravarCarga stops before
            ' inserting.
            Call dao.Delete(objCargaUnidade)
            Return True
        Catch excp As Exception
            Return False
        End Try
    End Function

End Class
