' Maintains the control-date records of one consumer unit. A list view shows the unit's records,
' and buttons add a new record or remove the focused one through
' repositorioUnidadeConsumidoraDatasControle. A calling form first passes the consumer and unit
' ids and the display texts through SetaParametros, which stores that form in vfrmOld and disables
' it. Load then fills the type combo from the unit's billing flags and loads the list, and
' FormClosed enables vfrmOld again. After every successful insert or delete the list is reloaded
' with type 0, and removal reads its key values back from the focused row's subitems, so the
' subitem order written by AddListItem and the indexes read by PreencherValoresList must stay in
' step.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util

Partial Class frmCadastroConsumidorDataControle
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Holds the last ListViewItem added, because it is passed ByRef into AddListItem for each row.
	''' </summary>
	Private mItem As ListViewItem
	''' <summary>
	''' Consumer and unit ids received through SetaParametros. They filter every list load and are
	''' copied into each record inserted or deleted.
	''' </summary>
	Private vConsId, vUnidId As Integer
	''' <summary>
	''' Key values of the row chosen for removal, filled by PreencherValoresList from the focused
	''' item and copied into the delete entity. When the focused item's Name does not match, they
	''' keep their earlier values.
	''' </summary>
	Private vDtMovto As DateTime
	Private vIdTipos, vIdVigencia As Integer
	Private vDsTipos As String
	''' <summary>
	''' Keeps the MessageBox result as a Short. Comparing it with vbYes and vbCancel works because
	''' those constants carry the same numbers as DialogResult.Yes (6) and DialogResult.Cancel (2).
	''' </summary>
	Private vResp As Short

	Private Sub frmCadConsumidorDataControle_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'---------------------------------------------
		'Evento Load, carrega dados no início da rotina
		'---------------------------------------------
		Try
			' Load reads vfrmOld, vUnidId, vConsId and txtGrupo, so SetaParametros must run before
			' the form is shown. With no caller set, nothing is loaded or disabled. Only a caller
			' named FRMCADASTROCONSUMIDOR, in any letter case because of UCase, loads the combo
			' and the list; any other caller is still disabled, but the form opens empty.
			If Not (vfrmOld Is Nothing) Then
				Select Case UCase(vfrmOld.Name)
					Case "FRMCADASTROCONSUMIDOR" 'uma das telas que pode chamar este formulário
                        'inicializar dados
						Call SetaCodigo(vUnidId, txtGrupo.Text)
                        Call lAtualizaList(vConsId, vUnidId, txtGrupo.Text, 0)
				End Select
				vfrmOld.Enabled = False 'inibir tela anterior enquanto esta estiver ativa
			End If
		Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
    End Sub

	''' <summary>
	''' Reloads the list with ID_TIPOS set to the item data of the selected combo entry, one of the
	''' codes 1 to 5 assigned in SetaCodigo. Every other reload passes 0.
	''' </summary>
	Private Sub cmdEncheGrade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEncheGrade.Click
		'---------------------------------------------
		'Evento click, ao pressionar o botão Remover, Alterar Visão.
		'---------------------------------------------
		Try
            'preencher grid com informações encontradas; senão,campos para preenchimento
            Call lAtualizaList(vConsId, vUnidId, txtGrupo.Text, GetItemData(cmbTipos, cmbTipos.SelectedIndex))
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub

	Private Sub cmdAdicionaGrade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdicionaGrade.Click
		'---------------------------------------------
		'Evento click, ao pressionar o botão Adicionar p/ grade.
		'---------------------------------------------
		Try
			'criar o objeto se necessário
			'executar a Regra
			If lInsert() Then
                ' lInsert reports failure only by returning False, so the user sees this generic
                ' message and no detail of the exception.
                MessageBox.Show("Unidade Consumidora Datas Controle criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Reloading with type 0 drops any filter chosen earlier through cmdEncheGrade.
                Call lAtualizaList(vConsId, vUnidId, txtGrupo.Text, 0)
            Else
                MessageBox.Show("Unidade Consumidora Datas Controle não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' If no item has focus, FocusedItem is Nothing and the key lookup throws; the Catch then shows
	''' the generic error box. The key passed is the item's Name, which AddListItem sets to
	''' DS_TIPOS.
	''' </summary>
	Private Sub cmdRemoveGrade_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveGrade.Click
		'---------------------------------------------
		'Evento click, ao pressionar o botão Remover da grade.
		'---------------------------------------------
		Dim xConta As New entidadeUnidadeConsumidoraDatasControle()

		Try
			'atualiza os valores com a chave do objeto
			'não esquecer de carregar a propriedade Name da ListView com a chave do objeto
            PreencherValoresList(lvwControleDatas.FocusedItem.Name.Trim)
            ' Yes deletes and Cancel exits. No matches neither branch, so the handler ends without
            ' any change.
            vResp = MessageBox.Show("Esta operação não possui retorno!" + vbCrLf + vbCrLf + "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If vResp = vbYes Then
                ' The delete entity combines the group text, the ids from SetaParametros and the
                ' row values read by PreencherValoresList, and all of them go to Delete.
                xConta.GRUPO = txtGrupo.Text
                xConta.CONS_ID = vConsId
                xConta.UNID_ID = vUnidId
                xConta.ID_TIPOS = vIdTipos
                xConta.DS_TIPOS = vDsTipos
                xConta.ID_VIGENCIA = vIdVigencia
                xConta.DT_MOVTO = vDtMovto
                If lDelete(xConta) Then
                    MessageBox.Show("Unidade Consumidora Datas Controle excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Call lAtualizaList(vConsId, vUnidId, txtGrupo.Text, 0)
                Else
                    MessageBox.Show("Unidade Consumidora Datas Controle não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf vResp = vbCancel Then
                Exit Sub
            End If
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' Goes through lClose, whose Me.Close raises FormClosed, where the calling form is enabled
	''' again.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		'---------------------------------------------
		'Evento click, ao pressionar o botão Fechar, ainda que via menu.
		'---------------------------------------------
		Try
			'Decidir se vai retornar para tela anterior ou fechar o sistema
			Call lClose()
		Catch excpt As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub frmCadConsumidorDataControle_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		'---------------------------------------------
		'Evento FormClosed, para liberar tela anterior
		'---------------------------------------------
		Try
			' Because this hooks FormClosed, the caller is enabled again however the form closes:
			' the button, the Escape key or the window frame.
			If Not (vfrmOld Is Nothing) Then
				vfrmOld.Enabled = True
			End If
		Catch excpt As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub frmCadConsumidorDataControle_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
		'---------------------------------------------
		'Evento KeyPress, para tratar teclas de função
		'---------------------------------------------
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
            ' Keys.Escape (27) and Keys.Return (13) equal the character codes of those keys, so
            ' they can be compared with the KeyChar code. Escape reuses the close button's
            ' handler.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then 'ESCAPE
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = System.Windows.Forms.Keys.Return Then 'ENTER
                TabEnter(KeyAscii, eventArgs)
            End If
            ' KeyAscii is written back into KeyChar. A value of 0 marks the key as handled, so it
            ' is not passed on.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' Builds a filter entity from the given group, ids and type and hands it to CarregarGrid. Any
	''' exception here is swallowed with no message.
	''' </summary>
	Private Sub lAtualizaList(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrGrupo As String, ByVal alngIdTipos As Integer)
		'---------------------------------------------
		'Atualiza a List View, com o registro selecionado
		'---------------------------------------------
		Dim objUnidadeConsumidoraDatasControle As New entidadeUnidadeConsumidoraDatasControle()

		Try
            objUnidadeConsumidoraDatasControle.GRUPO = astrGrupo
            objUnidadeConsumidoraDatasControle.CONS_ID = alngConsId
            objUnidadeConsumidoraDatasControle.UNID_ID = alngUnidId
            objUnidadeConsumidoraDatasControle.ID_TIPOS = alngIdTipos
            Call CarregarGrid(objUnidadeConsumidoraDatasControle)
            ' Items.Count is used as a Boolean, so any non-zero count enters the block and an
            ' empty result leaves nothing selected. Selecting and focusing row 0 gives Remove a
            ' FocusedItem right after each load.
            If lvwControleDatas.Items.Count Then
                lvwControleDatas.Focus()
                lvwControleDatas.Items(0).Selected = True
                lvwControleDatas.FocusedItem = lvwControleDatas.Items(0)
                lvwControleDatas.Items.Item(0).EnsureVisible()
            End If
        Catch excpt As Exception
        End Try
	End Sub

    Public Sub PrepararListView()
        Try
            ' Columns are rebuilt on every load. With only three columns, a details view shows
            ' just Tipos, Vigência and Data (subitems 0 to 2). Subitems 3 to 14 from AddListItem
            ' stay hidden but can still be read by index.
            lvwControleDatas.Items.Clear()
            lvwControleDatas.Columns.Clear()

            lvwControleDatas.Columns.Add(String.Empty, "Tipos", 100)
            lvwControleDatas.Columns.Add(String.Empty, "Vigência", 50)
            lvwControleDatas.Columns.Add(String.Empty, "Data", 50)
        Catch excpt As Exception
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objUnidadeConsumidoraDatasControle As entidadeUnidadeConsumidoraDatasControle)
        Try
            PrepararListView()
            ' The repository Select is evaluated once, with the incoming filter, before the loop
            ' starts. The ByRef parameter is then reused as the loop variable, so the caller's
            ' variable ends up on the last row returned, or unchanged when no row comes back.
            For Each objUnidadeConsumidoraDatasControle In New repositorioUnidadeConsumidoraDatasControle().Select(objUnidadeConsumidoraDatasControle)
                AddListItem(mItem, objUnidadeConsumidoraDatasControle)
            Next objUnidadeConsumidoraDatasControle
        Catch excpt As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row whose key and text are DS_TIPOS, then appends 14 subitems in a fixed order: 1
    ''' DS_VIGENCIA, 2 DT_MOVTO, 3 ZONA, 4 LIVRO, 5 CONTA, 6 CONS_ID, 7 UNID_ID, 8 GRUPO, 9 TA, 10
    ''' NOME, 11 ID_CLASSE, 12 DS_CLASSE, 13 ID_TIPOS, 14 ID_VIGENCIA. PreencherValoresList reads
    ''' indexes 2, 13 and 14 by number, so inserting or reordering subitems here shifts those reads.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objUnidadeConsumidoraDatasControle As entidadeUnidadeConsumidoraDatasControle)
        'esta rotina monta o mecanismo de procura
        Try
            ' Exceptions in this routine are swallowed. If one occurs after this line, the row
            ' stays in the list with fewer subitems than the fixed layout.
            xItem = lvwControleDatas.Items.Add(objUnidadeConsumidoraDatasControle.DS_TIPOS.ToString, objUnidadeConsumidoraDatasControle.DS_TIPOS.ToString, String.Empty)
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.DS_VIGENCIA) Then
                ' A one-space placeholder stands in for an empty value, so every later subitem
                ' keeps its index.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.DS_VIGENCIA)
            End If
            ' Numeric and date fields are first turned into text, so the placeholder applies only
            ' when that conversion yields an empty string.
            If String.IsNullOrEmpty(Convert.ToString(objUnidadeConsumidoraDatasControle.DT_MOVTO)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.DT_MOVTO)
            End If
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.ZONA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.ZONA)
            End If
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.LIVRO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.LIVRO)
            End If
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.CONTA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.CONTA)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objUnidadeConsumidoraDatasControle.CONS_ID)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.CONS_ID)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objUnidadeConsumidoraDatasControle.UNID_ID)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.UNID_ID)
            End If
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.GRUPO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.GRUPO)
            End If
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.TA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.TA)
            End If
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.NOME) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.NOME)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objUnidadeConsumidoraDatasControle.ID_CLASSE)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.ID_CLASSE)
            End If
            If String.IsNullOrEmpty(objUnidadeConsumidoraDatasControle.DS_CLASSE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.DS_CLASSE)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objUnidadeConsumidoraDatasControle.ID_TIPOS)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.ID_TIPOS)
            End If
            If String.IsNullOrEmpty(Convert.ToString(objUnidadeConsumidoraDatasControle.ID_VIGENCIA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUnidadeConsumidoraDatasControle.ID_VIGENCIA)
            End If
        Catch excpt As Exception
        End Try
    End Sub

    Private Sub PreencherValoresList(ByRef Items As String)
        'Preenche os valores com a chave do item selecionado
        Dim xItem As ListViewItem
        Try
            ' Values are read from the focused item, not found by searching for the key. The
            ' argument only checks that the focused item's Name still equals it; with no focus or
            ' a mismatch, the fields keep their earlier values.
            xItem = lvwControleDatas.FocusedItem
            If xItem IsNot Nothing AndAlso xItem.Name = Items Then
                ' An empty date falls back to today and empty ids fall back to 0. Only the
                ' focused entry, whose key equals the given Name, is read.
                vDtMovto = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(2).Text), DateTime.Now.ToShortDateString, xItem.SubItems(2).Text)))
                ' Index 13 holds ID_TIPOS and index 14 holds ID_VIGENCIA, following the order
                ' written by AddListItem.
                vIdTipos = Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(13).Text), "0", xItem.SubItems(13).Text)))
                vIdVigencia = Convert.ToInt64(Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(14).Text), "0", xItem.SubItems(14).Text)))
                ' DS_TIPOS comes from the item text (subitem 0) and falls back to "0" when that
                ' text is empty.
                vDsTipos = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(xItem.SubItems(0).Text), "0", xItem.SubItems(0).Text)))
            End If
            xItem = Nothing
        Catch excpt As Exception
        End Try
    End Sub

	Private Sub lClose()
		'---------------------------------------------
		'Retorna para tela anterior
		'---------------------------------------------
		Try
			' Closing raises FormClosed, which enables vfrmOld again.
			Me.Close()
        Catch excpt As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The opener must call this before showing the form. It stores the opener in vfrmOld and
    ''' disables it, keeps the ids in vConsId and vUnidId, and copies the display values into the
    ''' text boxes that lInsert later stores.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form, Optional ByRef vConsReg As Integer = 0, Optional ByRef vID As Integer = 0, Optional ByRef vZona As String = "", Optional ByRef vLivro As String = "", Optional ByRef vConta As String = "", Optional ByRef vNome As String = "", Optional ByRef vClasseId As Integer = 0, Optional ByRef vClasseDes As String = "", Optional ByRef vGrupo As String = "", Optional ByRef vTarifaGrupo As String = "")
        'seta valores definidos pelo sistema
        Try
            vfrmOld = frmOld
            ' If frmOld is Nothing, this line throws and the silent Catch skips every remaining
            ' assignment, so no ids or texts are set.
            vfrmOld.Enabled = False
            vConsId = vConsReg 'N° do Consumidor
            vUnidId = vID 'Pressupoe-se que sao passados um file de cada vez
            txtZona.Text = vZona
            txtLivro.Text = vLivro
            txtConta.Text = vConta
            txtNome.Text = vNome
            ' The Integer class id is turned into text implicitly, and lInsert later reads it back
            ' from the box as ID_CLASSE.
            txtClasseId.Text = vClasseId
            txtClasseDs.Text = vClasseDes
            txtGrupo.Text = vGrupo
            txtTa.Text = vTarifaGrupo
        Catch excpt As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbTipos from the unit's billing rows. Each flag equal to 1 adds an entry with a fixed
    ''' item-data code: 1 Micro Geração, 2 Tarifa Branca, 3 Irrigação/Aquicultura, 4 Mercado Livre,
    ''' 5 Parcialmente Cativo. For example, a row with TARIFA_BRANCA = 1 and LIVREESPECIAL = 1 gives
    ''' two entries, codes 2 and 4, and index 0 (Tarifa Branca) ends up selected.
    ''' </summary>
    Private Sub SetaCodigo(ByVal alngUnidId As Integer, ByVal astrGrupo As String)
        '---------------------------------------------
        'Rotina para extrair os tipos que podem compor a conta desta UC
        '---------------------------------------------
        Dim TempList As Object
        Dim xUCFaturamento As New entidadeUCFaturamento
        Dim dbUCFaturamento As New repositorioUCFaturamento

        Try
            cmbTipos.Items.Clear()
            xUCFaturamento.ID = alngUnidId
            ' TempList is typed Object, so Count and the loop are late-bound. If the call fails or
            ' returns Nothing, the Catch leaves the combo empty with no selection.
            TempList = dbUCFaturamento.SelectOthersTables_13(xUCFaturamento)
            If TempList.Count > 0 Then
                For Each xmItem As entidadeUCFaturamento In TempList
                    ' DBNull flags count as 0. Each returned row adds its own entries, so two rows
                    ' with the same flag produce a repeated entry.
                    If CInt(IIf(IsDBNull(xmItem.MICRO_GERACAO), 0, xmItem.MICRO_GERACAO)) = 1 Then
                        cmbTipos.Items.Add("Micro Geração")
                        SetItemData(cmbTipos, cmbTipos.Items.Count - 1, 1)
                    End If
                    If CInt(IIf(IsDBNull(xmItem.TARIFA_BRANCA), 0, xmItem.TARIFA_BRANCA)) = 1 Then
                        cmbTipos.Items.Add("Tarifa Branca")
                        SetItemData(cmbTipos, cmbTipos.Items.Count - 1, 2)
                    End If
                    If CInt(IIf(IsDBNull(xmItem.IRRIGACAO_AQUICULTURA), 0, xmItem.IRRIGACAO_AQUICULTURA)) = 1 Then
                        cmbTipos.Items.Add("Irrigação/Aquicultura")
                        SetItemData(cmbTipos, cmbTipos.Items.Count - 1, 3)
                    End If
                    If CInt(IIf(IsDBNull(xmItem.LIVREESPECIAL), 0, xmItem.LIVREESPECIAL)) = 1 Then
                        cmbTipos.Items.Add("Mercado Livre")
                        SetItemData(cmbTipos, cmbTipos.Items.Count - 1, 4)
                    End If
                    If CInt(IIf(IsDBNull(xmItem.PARCIALMENTE_CATIVO), 0, xmItem.PARCIALMENTE_CATIVO)) = 1 Then
                        cmbTipos.Items.Add("Parcialmente Cativo")
                        SetItemData(cmbTipos, cmbTipos.Items.Count - 1, 5)
                    End If
                Next xmItem
            End If
            ' With no flag set, the combo stays empty and SelectedIndex remains -1, which lInsert
            ' and cmdEncheGrade then pass to GetItemData.
            If cmbTipos.Items.Count > 0 Then cmbTipos.SelectedIndex = 0
        Catch excpt As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the new record from the current screen. The type code and text come from the selected
    ''' combo entry. ID_VIGENCIA is 1 with DS_VIGENCIA "Início" when opbInicio is checked, otherwise
    ''' 2 with "Término". The date comes from dtpMovto and the rest from the values given to
    ''' SetaParametros. Returns True once Insert finishes without an exception; any exception yields
    ''' False and is not reported.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim xControleDatas As New entidadeUnidadeConsumidoraDatasControle
        Dim dbControleDatas As New repositorioUnidadeConsumidoraDatasControle

        Try
            'Carrega informações para o BD
            xControleDatas.ID_TIPOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(GetItemData(cmbTipos, cmbTipos.SelectedIndex)), "0", GetItemData(cmbTipos, cmbTipos.SelectedIndex))))
            xControleDatas.DS_TIPOS = Trim(IIf(String.IsNullOrEmpty(GetItemString(cmbTipos, cmbTipos.SelectedIndex)), " ", GetItemString(cmbTipos, cmbTipos.SelectedIndex)))
            ' The empty tests on the 1/2 choice, the date and vConsId/vUnidId never see an empty
            ' string, because those values always convert to non-empty text. Only the text-box and
            ' combo fallbacks can take effect.
            xControleDatas.ID_VIGENCIA = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(IIf(opbInicio.Checked, 1, 2)), "0", IIf(opbInicio.Checked, 1, 2))))
            xControleDatas.DS_VIGENCIA = Trim(IIf(String.IsNullOrEmpty(IIf(opbInicio.Checked, "Início", "Término")), " ", IIf(opbInicio.Checked, "Início", "Término")))
            xControleDatas.DT_MOVTO = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(dtpMovto.Value), DateTime.Now, dtpMovto.Value)))
            ' For an empty box the fallback " " is trimmed back to an empty string, so the field
            ' is stored as "" rather than as a space.
            xControleDatas.ZONA = Trim(IIf(String.IsNullOrEmpty(txtZona.Text), " ", txtZona.Text))
            xControleDatas.LIVRO = Trim(IIf(String.IsNullOrEmpty(txtLivro.Text), " ", txtLivro.Text))
            xControleDatas.CONTA = Trim(IIf(String.IsNullOrEmpty(txtConta.Text), " ", txtConta.Text))
            xControleDatas.CONS_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vConsId), "0", vConsId)))
            xControleDatas.UNID_ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUnidId), "0", vUnidId)))
            xControleDatas.GRUPO = Trim(IIf(String.IsNullOrEmpty(txtGrupo.Text), " ", txtGrupo.Text))
            xControleDatas.TA = Trim(IIf(String.IsNullOrEmpty(txtTa.Text), " ", txtTa.Text))
            xControleDatas.NOME = Trim(IIf(String.IsNullOrEmpty(txtNome.Text), " ", txtNome.Text))
            xControleDatas.ID_CLASSE = Trim(IIf(String.IsNullOrEmpty(txtClasseId.Text), " ", txtClasseId.Text))
            xControleDatas.DS_CLASSE = Trim(IIf(String.IsNullOrEmpty(txtClasseDs.Text), " ", txtClasseDs.Text))
            dbControleDatas.Insert(xControleDatas)

            lInsert = True

        Catch excpt As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes the entity to the repository's Delete. True means only that no exception was raised,
    ''' and False that one was; the exception itself is dropped.
    ''' </summary>
    Private Function lDelete(ByRef objUnidadeConsumidoraDatasControle As entidadeUnidadeConsumidoraDatasControle) As Boolean

        Dim dbUnidadeConsumidoraDatasControle As New repositorioUnidadeConsumidoraDatasControle

        Try
            dbUnidadeConsumidoraDatasControle.Delete(objUnidadeConsumidoraDatasControle)
            lDelete = True
        Catch excpt As Exception
            Return False
        End Try
    End Function
End Class
