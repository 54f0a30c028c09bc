' Maintains neighbourhood (bairro) records in a Windows Forms screen. A ListView lists the records
' read from the bairro repository, and cascading UF, city and district combo boxes choose the
' location for a new record. LigDes switches the form between browse mode and entry mode, and the
' caption of cmdSair doubles as the mode marker that lClose checks. Choosing a row copies its
' values into the fields through lEdit and PreencherValoresList, which read hidden sub-items
' written by AddListItem. Saving computes the next numeric code before inserting, and deleting
' first checks for linked logradouros and other uses; each routine catches its own exceptions and
' names itself in the error box.
Option Strict Off
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Friend Class frmCadastroBairros
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Receives, through AddListItem's ByRef parameter, the ListView item most recently added while
	''' the grid is loaded.
	''' </summary>
	Dim mItem As ListViewItem
	''' <summary>
	''' Code (item text) of the row being shown in the data fields; lEdit and PreencherValoresList
	''' both set it.
	''' </summary>
	Dim vCodigo As String
    ''' <summary>
    ''' Holds the confirmation dialog result in cmdExcluir_Click, compared against vbYes and
    ''' vbCancel.
    ''' </summary>
    Dim vResp As Short
	
	''' <summary>
	''' The combos are filled before lEdit runs because PreencherValoresList selects values in them,
	''' which needs their lists already loaded; the form then opens in browse mode.
	''' </summary>
	Private Sub FrmCadastroBairros_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            lAtualizaList()
            PreencheCombobox()
            If lvwBairros.Items.Count > 0 Then
                ' lAtualizaList has already focused the first row when the list is not empty, so
                ' FocusedItem is set here.
                lEdit(lvwBairros.FocusedItem.Text.Trim)
            End If
            LigDes(True)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadastroBairros_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

	''' <summary>
	''' Each click installs a new comparer for the clicked column index and re-sorts, so sorting
	''' always follows the last column clicked.
	''' </summary>
	Private Sub lvwBairros_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwBairros.ColumnClick
		Dim ColumnHeader As System.Windows.Forms.ColumnHeader
		ColumnHeader = lvwBairros.Columns.Item(eventArgs.Column)

        Try
            lvwBairros.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwBairros.Sort()
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwBairros_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

	Private Sub lvwBairros_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwBairros.DoubleClick
        Try
            If lvwBairros.Items.Count > 0 Then
                ' Double-clicking only loads the focused row into the fields; it does not change
                ' the form's mode.
                lEdit(lvwBairros.FocusedItem.Text.Trim)
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwBairros_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Cascade step one: the chosen UF's numeric code goes to txtIdUf and, padded to two digits,
	''' filters the city list. For CODNUM 5 the filter COD is "05".
	''' </summary>
	Private Sub cmbUf_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUf.SelectedIndexChanged
		Dim Objmunic As New dalmera.ENTIDADE.entidadeMunic
        Try
            txtIdUf.Text = Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)
            Objmunic.COD = Format(Convert.ToInt64(txtIdUf.Text), "00")
            PreencherMunic(cmbCidade, Objmunic)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbUf_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Cascade step two: the district filter joins the two-digit UF code and the four-digit city
	''' code. With UF 5 and city 123 the COD becomes "05" &amp; "0123" = "050123".
	''' </summary>
	Private Sub cmbCidade_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbCidade.SelectedIndexChanged
		Dim ObjDistrito As New dalmera.ENTIDADE.entidadeDistrito
        Try
            txtIdCid.Text = Convert.ToString(CType(cmbCidade.SelectedItem, entidadeMunic).CODNUM)
            ObjDistrito.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00") & Format(Convert.ToInt64(txtIdCid.Text), "0000")
            PreencherDistrito(cmbDistrito, ObjDistrito)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbCidade_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Last cascade step; txtIdDis is the district code that lInsert stores on the new record.
	''' </summary>
	Private Sub cmbDistrito_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDistrito.SelectedIndexChanged
        Try
            txtIdDis.Text = Convert.ToString(CType(cmbDistrito.SelectedItem, entidadeDistrito).CODNUM)

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbDistrito_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Switches to entry mode and clears the fields for a new bairro.
	''' </summary>
	Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
		
        Try
            lNew()
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Either closes the form or cancels entry mode, depending on the button caption (see lClose).
	''' </summary>
	Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
		
        Try
            lClose()
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSair_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
		
        Try
            ' The form returns to browse mode only after a successful insert, so a failed insert
            ' leaves the entered fields open for correction.
            ' lInsert returns False only when it caught an exception, and it has already shown its
            ' own error box.
            If lInsert() Then
                LigDes(True)
                ' Restoring the caption is what makes the next click on cmdSair close the form
                ' instead of cancelling.
                cmdSair.Text = "&Fechar"
                MessageBox.Show("Bairro criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' After the reload the first row is focused, so the fields show the first listed
                ' record, which is not necessarily the one just inserted.
                lAtualizaList()
                lEdit(lvwBairros.FocusedItem.Text.Trim)
            Else
                MessageBox.Show("Bairro não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Deletion runs only after the user confirms, the bairro has no linked logradouros, and
	''' VerificaSeEstaSendoUsado reports no other use; each refusal shows its own message and stops.
	''' </summary>
	Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim ObjBairro As New dalmera.ENTIDADE.entidadeBairro
        Dim objUCFaturamento As New entidadeUCFaturamento
        Try
            ' If no item is focused, FocusedItem is Nothing and the resulting exception is
            ' reported by the Catch below.
            If lvwBairros.FocusedItem.Selected() Then
                If lvwBairros.Items.Count > 0 Then
                    vResp = MessageBox.Show("Deseja Realmente Excluir " & lvwBairros.FocusedItem.Text & " ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' Answering No leaves the record untouched just as Cancel does; neither branch
                    ' does anything further.
                    If vResp = vbYes Then
                        ObjBairro.COD = lvwBairros.FocusedItem.Text
                        ' The usage check looks up the bairro code through the GRUPO field of the
                        ' faturamento entity.
                        objUCFaturamento.GRUPO = lvwBairros.FocusedItem.Text

                        If Not VerificaFilho(ObjBairro) Then
                            If Not VerificaSeEstaSendoUsado(objUCFaturamento) Then
                                If Not lDelete(ObjBairro) Then
                                    MessageBox.Show("Bairro não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                Else
                                    MessageBox.Show("Bairro excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    lAtualizaList()
                                    ' The guard covers deleting the last record, when no row
                                    ' remains to be focused.
                                    If lvwBairros.Items.Count > 0 Then lEdit(lvwBairros.FocusedItem.Text.Trim)
                                End If
                            Else
                                MessageBox.Show("Este código esta sendo usado por " & vMsg & " e por isso não pode ser excluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show("Este código possue logradouro(s) amarrado(s) a ele. Por isso não pode ser excluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf vResp = vbCancel Then
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Você precisa selecionar algum registro", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If


        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub FrmCadastroBairros_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Works on the character's ASCII code: 27 is Escape and 13 is Enter.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 27 Then
                ' Escape behaves exactly like clicking cmdSair, so it cancels entry mode or closes
                ' the form.
                cmdSair_Click(cmdSair, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If

            ' KeyAscii is passed ByRef-style to TabEnter, so the character is written back in case
            ' it was changed.
            eventArgs.KeyChar = Chr(KeyAscii)

            ' A code of 0 marks the key as consumed so the control never receives it.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadastroBairros_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid with an unset bairro entity as the filter, then selects and focuses row 0
    ''' so that callers can pass FocusedItem.Text to lEdit straight away.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim ObjBairro As entidadeBairro
        Try
            CarregarGrid(ObjBairro)
            If lvwBairros.Items.Count <> 0 Then
                Call lvwBairros.Focus()
                lvwBairros.Items.Item(0).Selected = True
                lvwBairros.FocusedItem = lvwBairros.Items.Item(0)
                lvwBairros.Items.Item(0).EnsureVisible()
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the five visible columns from scratch. The sub-items at indexes 5 to 7 that
    ''' AddListItem adds have no column, so they stay hidden but can still be read.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            lvwBairros.Items.Clear()
            lvwBairros.Columns.Clear()

            ' Define a Largura das Colunas 
            lvwBairros.Columns.Add(String.Empty, "Código", 50)

            lvwBairros.Columns.Add(String.Empty, "Bairro", 100)
            lvwBairros.Columns.Add(String.Empty, "Distrito", 50)
            lvwBairros.Columns.Add(String.Empty, "Cidade", 100)
            lvwBairros.Columns.Add(String.Empty, "UF", 100)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each entity returned by the repository's Select for the given filter becomes one row, in the
    ''' order returned.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objBairro As entidadeBairro)
        Dim objAux As dalmera.ENTIDADE.entidadeBairro
        Try
            ' Prepara o ListView para receber os dados 
            PrepararListView()

            ' Preenche o ListView 
            For Each objAux In New dalmera.BLL.Repositorio.repositorioBairro().Select(objBairro)
                AddListItem(mItem, objAux)
            Next
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Item Name holds the UF numeric code and Text holds the bairro code. Sub-items follow in
    ''' fixed positions: 1 name, 2 district name, 3 city name, 4 UF abbreviation, 5 bairro CODNUM, 6
    ''' district CODNUM, 7 city CODNUM. Empty values get a single space so every position exists and
    ''' the indexes read by PreencherValoresList stay aligned.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As System.Windows.Forms.ListViewItem, ByRef objBairro As entidadeBairro)
        Try
            xItem = lvwBairros.Items.Add((objBairro.entidadeUF.CODNUM.ToString), objBairro.COD, String.Empty)
            If String.IsNullOrEmpty(objBairro.NOME) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBairro.NOME)
            End If

            If String.IsNullOrEmpty(objBairro.entidadeDISTRITO.NOME) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBairro.entidadeDISTRITO.NOME)
            End If


            If String.IsNullOrEmpty(objBairro.entidadeMUNIC.NOME) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBairro.entidadeMUNIC.NOME)
            End If

            If String.IsNullOrEmpty(objBairro.entidadeUF.UF) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBairro.entidadeUF.UF)
            End If

            ' CODNUM is converted to text before the empty test, so the space placeholder depends
            ' only on what its ToString yields.
            If String.IsNullOrEmpty(objBairro.CODNUM.ToString) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBairro.CODNUM.ToString)
            End If


            If String.IsNullOrEmpty(objBairro.entidadeDISTRITO.CODNUM) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBairro.entidadeDISTRITO.CODNUM)
            End If

            If String.IsNullOrEmpty(objBairro.entidadeMUNIC.CODNUM) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objBairro.entidadeMUNIC.CODNUM)
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Função para o preenchimento do ComboBox
    Private Sub PreencheCombobox()
        Dim objMunic As New entidadeMunic
        Dim objDistrito As New entidadeDistrito
        Try
            PreencherUf(cmbUf)
            objMunic.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00")
            PreencherMunic(cmbCidade, objMunic)
            objDistrito.COD = Format(Convert.ToInt64(Convert.ToString(CType(cmbUf.SelectedItem, entidadeUf).CODNUM)), "00") & Format(Convert.ToInt64(Convert.ToString(CType(cmbCidade.SelectedItem, entidadeMunic).CODNUM)), "0000")
            PreencherDistrito(cmbDistrito, objDistrito)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Função para preencher a caixa de diálogo
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Dim itmX As ListViewItem
        Dim objMunic As New entidadeMunic
        Dim objDistrito As New entidadeDistrito
        Try
            For Each itmX In lvwBairros.Items
                If itmX.Text = vCodigo Then
                    txtCodigo.Text = itmX.Text
                    ' Setting SelectedValue may raise cmbUf_SelectedIndexChanged, but the explicit
                    ' reloads that follow keep the city and district lists matched to this row
                    ' even when the index does not change.
                    cmbUf.SelectedValue = Convert.ToInt32(itmX.Name.Trim)
                    objMunic.COD = Format(Convert.ToInt64(itmX.Name.Trim), "00")
                    PreencherMunic(cmbCidade, objMunic)
                    ' Sub-item 7 is the city's numeric code and sub-item 6 the district's, as
                    ' written by AddListItem.
                    cmbCidade.SelectedValue = Convert.ToInt32(itmX.SubItems(7).Text)
                    objDistrito.COD = Format(Convert.ToInt64(itmX.Name.Trim), "00") & Format(Convert.ToInt64(itmX.SubItems(7).Text), "0000")
                    PreencherDistrito(cmbDistrito, objDistrito)
                    cmbDistrito.SelectedValue = Convert.ToInt32(itmX.SubItems(6).Text)
                    txtIdBai.Text = itmX.SubItems(5).Text
                    txtBairro.Text = itmX.SubItems(1).Text
                End If
            Next
            itmX = Nothing
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' True means browse mode, with search enabled, data entry disabled, New and Delete available
    ''' and Save off; False reverses all of that.
    ''' </summary>
    Private Sub LigDes(ByVal ablnAux As Boolean)
        Try
            fmePesquisa.Enabled = ablnAux
            fmeDados.Enabled = Not ablnAux
            cmdNovo.Enabled = ablnAux
            cmdSalvar.Enabled = Not ablnAux
            ' Delete stays disabled while the list is empty.
            cmdExcluir.Enabled = ablnAux And (lvwBairros.Items.Count > 0)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Thin wrapper that records the code and fills the fields from the matching list row.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo)
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The caption change to "&amp;Cancelar" is what lClose later uses to tell that entry mode is
    ''' active.
    ''' </summary>
    Private Sub lNew()
        Try
            LigDes(False)
            cmdSair.Text = "&Cancelar"
            lClear()
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resetting the combos to index 0 raises their SelectedIndexChanged handlers, which repopulate
    ''' the dependent lists and the hidden id boxes cleared above; an empty combo throws here and
    ''' the Catch reports it.
    ''' </summary>
    Private Sub lClear()
        Try
            txtCodigo.Text = String.Empty
            txtIdBai.Text = String.Empty
            txtIdDis.Text = String.Empty
            txtIdCid.Text = String.Empty
            txtIdUf.Text = String.Empty

            txtBairro.Text = String.Empty
            cmbUf.SelectedIndex = 0
            cmbCidade.SelectedIndex = 0
            cmbDistrito.SelectedIndex = 0
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The "&amp;Fechar" caption marks browse mode, so the form closes. Any other caption means
    ''' entry mode, which is left without saving.
    ''' </summary>
    Private Sub lClose()
        Try
            If cmdSair.Text = "&Fechar" Then
                Me.Close()
            Else
                LigDes(True)
                cmdSair.Text = "&Fechar"
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only after Insert2 completes; any exception inside the Try leaves the default
    ''' False.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim objBairro As New entidadeBairro
        Dim _repositorioBairro As New BLL.Repositorio.repositorioBairro
        Dim Contador As Integer
        Dim ObjAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim RepositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim objData As DataTable
        Dim DataRow As DataRow

        ' The next code is the current maximum plus one. On an empty table MAX yields NULL, which
        ' the loop below turns into 1.
        ObjAtualizaBancoDados.QUERY_NAME = "SELECT max(codnum) + 1 as Codnum FROM Bairro"

        ' This query runs before the Try block, so a failure here reaches the handler in
        ' cmdSalvar_Click, not the one in this function.
        objData = RepositorioAtualizaBancoDados.Consultar(ObjAtualizaBancoDados)

        Try
            ' Contador keeps the value from the last row read; this query returns a single row.
            For Each DataRow In objData.Rows
                If IsDBNull(DataRow.Item("CodNum")) Then
                    Contador = 1
                Else
                    Contador = DataRow.Item("Codnum")
                End If
            Next

            ' The nested entities are created here because the UF and city codes are stored on
            ' them.
            objBairro.entidadeMUNIC = New entidadeMunic
            objBairro.entidadeDISTRITO = New entidadeDistrito
            objBairro.CODNUM = Contador

            objBairro.Nome = txtBairro.Text
            ' The hidden id boxes are filled by the combo selection handlers, so the values saved
            ' are those of the last selected UF, city and district.
            objBairro.CODDist = txtIdDis.Text
            objBairro.entidadeMUNIC.CODUF = txtIdUf.Text
            objBairro.entidadeDISTRITO.CODCID = txtIdCid.Text
            _repositorioBairro.Insert2(objBairro)

            lInsert = True
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the repository Delete call returns without an exception, and False
    ''' otherwise, after showing the error.
    ''' </summary>
    Private Function lDelete(ByRef objBairro As dalmera.ENTIDADE.entidadeBairro) As Boolean
        Dim _repositorioBairro As New BLL.Repositorio.repositorioBairro
        Try
            _repositorioBairro.Delete(objBairro)
            lDelete = True

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Counts the logradouros linked to this bairro code and reads the count from the first cell of
    ''' the first returned row. On any error it returns True, so a failed check blocks the deletion.
    ''' </summary>
    Private Function VerificaFilho(ByRef objBairro As dalmera.ENTIDADE.entidadeBairro) As Boolean
        Dim objLogradouro As New entidadeLogradouro
        Dim _repositorioLogradouro As New BLL.Repositorio.repositorioLogradouro
        Dim dt As DataTable
        Try
            objLogradouro.COD = objBairro.COD
            dt = _repositorioLogradouro.SelectCount(objLogradouro)
            If Convert.ToInt32(dt.Rows(0).ItemArray(0).ToString) > 0 Then
                VerificaFilho = True
            Else
                VerificaFilho = False
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaFilho", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            VerificaFilho = True
        End Try
    End Function
End Class
