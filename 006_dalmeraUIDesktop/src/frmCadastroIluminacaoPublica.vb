' Maintains public-lighting fee records for each municipality and date: the search panel
' (framePesquisa) lists rows in lvwIluminacaoPublicas, and the data panel (frameDados1) edits one
' row. Choosing a municipality reloads the dates offered in cData. A change of municipality or
' date, a search, or a successful save or delete calls lAtualizaList, which builds a filter entity
' and passes it to CarregarGrid to rebuild the list. A double-click copies the focused row's cell
' texts back into the edit controls, while Novo clears them, and the form fields vNew and vCodOld
' carry the mode and the row's ID until cmdSalvar calls lInsert or lUpdate. Many catch blocks are
' empty, so a failure there ends the step with no message.
Option Strict Off
Option Explicit On
Imports dalmera.BLL
Imports dalmera.Util
Imports dalmera.ENTIDADE

''' <summary>
''' Declared Friend, so only code in the same assembly can create or open this form.
''' </summary>
Friend Class frmCadastroIluminacaoPublica

    'xItems - Conterá cada item enviado para o ListView
    Dim mItem As ListViewItem

    'As Variáveis Utilizadas Para Local
    Dim vCodigo As String
    ''' <summary>
    ''' Holds the delete confirmation as a Short; it compares with MsgBoxResult because DialogResult
    ''' and MsgBoxResult share the same numeric values (Yes is 6, Cancel is 2).
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' True from lNew and False from a double-click; cmdSalvar reads it to choose lInsert or
    ''' lUpdate, and nothing else resets it.
    ''' </summary>
    Dim vNew As Boolean
    ''' <summary>
    ''' ID text of the row loaded for editing or picked for deletion; lUpdate sends it as the record
    ''' ID and lAtualizaList as an ID filter.
    ''' </summary>
    Dim vCodOld As String

    ''' <summary>
    ''' Order matters: the municipalities must be loaded before index 0 is selected. Setting
    ''' cMunicip.SelectedIndex raises cMunicip_SelectedIndexChanged when the selection changes,
    ''' which loads the dates and refreshes the list, and setting cTipo raises its handler so the
    ''' value label matches the type.
    ''' </summary>
    Private Sub FrmCadCIP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            framePesquisa.Enabled = True
            frameDados1.Visible = False

            PreencheCombobox()

            cMunicip.SelectedIndex = 0
            cTipo.SelectedIndex = 0

            'Carregando a listagem
            lAtualizaList()

        Catch ex As Exception
            MessageBox.Show("Erro ao carregar a tela: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Each click builds a new comparer for the clicked column index and replaces the previous
    ''' sorter, so only the last clicked column decides the order.
    ''' </summary>
    Private Sub lvwIluminacaoPublicas_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwIluminacaoPublicas.ColumnClick
        'Evento usado para Ordenar por coluna
        Dim vHeader As ColumnHeader

        vHeader = lvwIluminacaoPublicas.Columns.Item(eventArgs.Column)

        Try
            lvwIluminacaoPublicas.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwIluminacaoPublicas.Sort()

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The focused item's Name is the record ID set as the item key in AddListItem; vNew is set
    ''' False so that a later save goes through lUpdate.
    ''' </summary>
    Private Sub lvwIluminacaoPublicas_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwIluminacaoPublicas.DoubleClick

        Try
            If lvwIluminacaoPublicas.Items.Count > 0 Then
                framePesquisa.Enabled = False
                frameDados1.Visible = True
                vNew = False
                Call lEdit(lvwIluminacaoPublicas.FocusedItem.Name.Trim)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Selecting the whole text on entry lets typing replace the old value; tFaixaIni, tValor and
    ''' cData use the same pattern.
    ''' </summary>
    Private Sub tFaixaFim_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tFaixaFim.Enter

        Try
            tFaixaFim.SelectionStart = 0
            tFaixaFim.SelectionLength = Len(tFaixaFim.Text)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub tFaixaIni_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tFaixaIni.Enter

        Try
            tFaixaIni.SelectionStart = 0
            tFaixaIni.SelectionLength = Len(tFaixaIni.Text)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub tValor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tValor.Enter

        Try
            tValor.SelectionStart = 0
            tValor.SelectionLength = Len(tValor.Text)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub tValor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tValor.Leave

        Try
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Picking another date reloads the list with that date as the filter.
    ''' </summary>
    Private Sub cData_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cData.SelectedIndexChanged

        Try
            lAtualizaList()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub cData_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cData.Enter
        Try
            cData.SelectionStart = 0
            cData.SelectionLength = Len(cData.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Under Option Strict Off the Date returned by Convert.ToDateTime is turned back into text, so
    ''' a typed date is rewritten in the current culture's format; text that does not parse throws,
    ''' the catch ignores it, and the typed text stays.
    ''' </summary>
    Private Sub cData_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cData.Leave
        Try
            cData.Text = Convert.ToDateTime(cData.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 is the fixed-value type and shows reais, any other index shows percent; lInsert and
    ''' lUpdate use the same index rule to store TIPO "F" or "P".
    ''' </summary>
    Private Sub cTipo_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cTipo.SelectedIndexChanged

        Try
            If cTipo.SelectedIndex = 0 Then
                Label7.Text = "Valor (R$)"
            Else
                Label7.Text = "Valor (%)"
            End If
            Label7.Refresh()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The combo items are entidadeMunic objects; their CODNUM becomes the CIDADE filter for
    ''' SelectOthersTables. The returned entities are bound to cData with DATA as the shown member,
    ''' so only dates of that municipality are offered before the list is refreshed.
    ''' </summary>
    Private Sub cMunicip_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cMunicip.SelectedIndexChanged
        Dim dados As ENTIDADE.entidadeIluminacaoPublica = New ENTIDADE.entidadeIluminacaoPublica
        Dim rDados As BLL.Repositorio.repositorioIluminacaoPublica = New BLL.Repositorio.repositorioIluminacaoPublica
        Dim lista As List(Of ENTIDADE.entidadeIluminacaoPublica) = New List(Of ENTIDADE.entidadeIluminacaoPublica)

        Try
            dados.CIDADE = System.Convert.ToString(CType(cMunicip.SelectedItem, ENTIDADE.entidadeMunic).CODNUM)

            lista = rDados.SelectOthersTables(dados)

            Me.cData.DataSource = lista
            Me.cData.DisplayMember = "DATA"

            Call lAtualizaList()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try
            Call lClose()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btBusca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtBusca.Click
        Try
            Call lAtualizaList()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' lNew refuses to open the data panel until a date is chosen or typed.
    ''' </summary>
    Private Sub btNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BtNovo.Click
        Try
            Call lNew()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Yes deletes; No falls through the If chain and, like Cancel, changes nothing. The target is
    ''' the focused list item, whose Name holds the record ID.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btExcluir.Click
        Dim dados As ENTIDADE.entidadeIluminacaoPublica = New ENTIDADE.entidadeIluminacaoPublica

        Try

            vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If vResp = MsgBoxResult.Yes Then

                If lvwIluminacaoPublicas.Items.Count > 0 Then
                    vCodOld = lvwIluminacaoPublicas.FocusedItem.Name.Trim
                Else
                    ' Nothing is deleted when the list is empty.
                    Exit Sub
                End If

                ' Only the ID is filled in the entity handed to lDelete.
                dados.ID = Convert.ToInt32(vCodOld)
                If (lDelete(dados) = False) Then
                    MessageBox.Show("Iluminação Publica não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    MessageBox.Show("Iluminação Publica excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' vCodOld is emptied before the refresh so that lAtualizaList does not filter
                    ' on the ID that was just deleted.
                    vCodOld = String.Empty
                    lAtualizaList()
                End If
            ElseIf vResp = MsgBoxResult.Cancel Then
                Exit Sub
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closing the panel drops any unsaved edits and empties vCodOld, so the next refresh is no
    ''' longer filtered by the edited row's ID.
    ''' </summary>
    Private Sub cmdFecharFrame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFecharFrame.Click

        Try
            framePesquisa.Enabled = True
            frameDados1.Visible = False
            vCodOld = String.Empty
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Checks run in order and the first missing field gets the focus and stops the save. Only
    ''' emptiness is tested; non-numeric text passes here, then fails to convert in lInsert or
    ''' lUpdate, which returns False and shows the failure message. cMunicip.SelectedValue = 0 is
    ''' resolved by late binding under Option Strict Off.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Try

            If cClasse.SelectedIndex = -1 Then
                MessageBox.Show("Por favor, selecione uma classe de consumo!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cClasse.Focus()
                Exit Sub
            ElseIf Len(tFaixaIni.Text) = 0 Then
                MessageBox.Show("Por favor, digite a faixa inicial de consumo!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tFaixaIni.Focus()
                Exit Sub
            ElseIf Len(tFaixaFim.Text) = 0 Then
                MessageBox.Show("Por favor, digite a faixa final de consumo!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tFaixaFim.Focus()
                Exit Sub
            ElseIf Len(tValor.Text) = 0 Then
                MessageBox.Show("Por favor, digite o valor da taxa!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                tValor.Focus()
                Exit Sub
            ElseIf cMunicip.SelectedValue = 0 Then
                MessageBox.Show("Por favor, selecione uma cidade ! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cMunicip.Focus()
                Exit Sub
            End If

            ' On success the panel closes, lClear empties vCodOld, and the list is rebuilt without
            ' an ID filter; on failure the panel stays open with the typed data so the user can
            ' correct it.
            If vNew Then
                'Incluindo Novo registro
                If lInsert() Then
                    MessageBox.Show("Iluminação Publica criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    framePesquisa.Enabled = True
                    frameDados1.Visible = False
                    lClear()
                    lAtualizaList()
                Else
                    MessageBox.Show("Iluminação Publica não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                'Alterando registro atual
                If lUpdate() Then
                    MessageBox.Show("Iluminação Publica atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    framePesquisa.Enabled = True
                    frameDados1.Visible = False
                    lClear()
                    lAtualizaList()
                Else
                    MessageBox.Show("Iluminação Publica não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Key code 27 is Escape: it closes the data panel when it is visible, otherwise it closes the
    ''' whole form.
    ''' </summary>
    Private Sub FrmCadCIP_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = 27 Then
                If frameDados1.Visible = True Then
                    Call cmdFecharFrame_Click(cmdFecharFrame, New System.EventArgs())
                Else
                    Call cmdFechar_Click(cmdFechar, New System.EventArgs())
                End If

            End If

            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Builds the filter entity from the form state: the ID from vCodOld, the municipality and the
    ''' date, then rebuilds the list and selects its first row.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim dados As ENTIDADE.entidadeIluminacaoPublica = New ENTIDADE.entidadeIluminacaoPublica

        Try
            ' A non-empty vCodOld is sent as the ID. It is emptied by lClear, after a delete,
            ' and when the panel is closed with cmdFecharFrame.
            If vCodOld <> String.Empty Then
                ' A non-numeric vCodOld, such as the single space PreencherValoresList can store,
                ' throws here, and the catch leaves the list unchanged.
                dados.ID = Convert.ToInt32(vCodOld)
            Else
                dados.ID = 0
            End If

            ' CIDADE is set only when the combo has items; a SelectedValue that is not positive
            ' sends 0.
            If cMunicip.Items.Count > 0 Then
                If cMunicip.SelectedValue > 0 Then
                    dados.CIDADE = cMunicip.SelectedValue
                Else
                    dados.CIDADE = 0
                End If
            End If

            If cData.Text <> String.Empty Then
                dados.DATA = Convert.ToDateTime(cData.Text)
            Else
                ' With no date chosen, a fixed earliest date is sent in place of a real one.
                dados.DATA = Convert.ToDateTime("01/01/0001")
            End If

            Call CarregarGrid(dados)

            ' Under Option Strict Off a non-zero Count converts to True. Selecting and focusing
            ' row 0 gives the double-click and delete handlers a FocusedItem to read.
            If lvwIluminacaoPublicas.Items.Count Then
                lvwIluminacaoPublicas.Focus()
                lvwIluminacaoPublicas.Items.Item(0).Selected = True
                lvwIluminacaoPublicas.FocusedItem = lvwIluminacaoPublicas.Items.Item(0)
                lvwIluminacaoPublicas.Items.Item(0).EnsureVisible()
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the six columns each time. Their order must match the subitems added in AddListItem
    ''' and the SubItems indices 1 to 5 read back in PreencherValoresList.
    ''' </summary>
    Sub PrepararListView()

        Try

            lvwIluminacaoPublicas.Items.Clear()
            lvwIluminacaoPublicas.Columns.Clear()

            lvwIluminacaoPublicas.Columns.Add(String.Empty, "Id", 50)
            lvwIluminacaoPublicas.Columns.Add(String.Empty, "Classe", 100)
            lvwIluminacaoPublicas.Columns.Add(String.Empty, "Faixa Inicial", 100)
            lvwIluminacaoPublicas.Columns.Add(String.Empty, "Faixa Final", 100)
            lvwIluminacaoPublicas.Columns.Add(String.Empty, "Tipo", 100)
            lvwIluminacaoPublicas.Columns.Add(String.Empty, "Valor", 100)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The entity is only read here and is passed straight to the repository's Select; errors from
    ''' loading are shown to the user rather than swallowed.
    ''' </summary>
    Sub CarregarGrid(ByRef objIluminacaoPublica As ENTIDADE.entidadeIluminacaoPublica)

        Try

            PrepararListView()

            Dim rIluminacao As BLL.Repositorio.repositorioIluminacaoPublica = New BLL.Repositorio.repositorioIluminacaoPublica
            Dim lIluminacao As List(Of ENTIDADE.entidadeIluminacaoPublica)
            lIluminacao = rIluminacao.Select(objIluminacaoPublica)

            For Each iluminacao As ENTIDADE.entidadeIluminacaoPublica In lIluminacao
                ' mItem is passed ByRef, so after the loop it refers to the last item added.
                AddListItem(mItem, iluminacao)
            Next

        Catch ex As Exception
            MessageBox.Show("Erro ao carregar a listagem: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rows with CLASSE 1, 2 or 3 are skipped. pegaDescClasse maps 0 to 3 all to "Industrial", so
    ''' only class 0 rows are shown as Industrial. For example, a row with CLASSE 2 is never listed,
    ''' while CLASSE 61 appears as "Poder Público Municipal". The item key and text are the ID, so
    ''' Name equals the ID string.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objIluminacaoPublica As ENTIDADE.entidadeIluminacaoPublica)

        Try

            If objIluminacaoPublica.CLASSE <> 1 And objIluminacaoPublica.CLASSE <> 2 And objIluminacaoPublica.CLASSE <> 3 Then

                'Add listview
                xItem = lvwIluminacaoPublicas.Items.Add(objIluminacaoPublica.ID.ToString, objIluminacaoPublica.ID.ToString, String.Empty)

                If String.IsNullOrEmpty(Convert.ToString(objIluminacaoPublica.CLASSE)) Then
                    ' A single space keeps the later subitems in their own columns when a field is
                    ' empty.
                    xItem.SubItems.Add(Space(1))
                Else
                    xItem.SubItems.Add(pegaDescClasse(Convert.ToString(objIluminacaoPublica.CLASSE)))
                End If

                'Add List dos subitens
                If String.IsNullOrEmpty(Convert.ToString(objIluminacaoPublica.FAIXA_INI)) Then
                    xItem.SubItems.Add(Space(1))
                Else
                    xItem.SubItems.Add(objIluminacaoPublica.FAIXA_INI)
                End If

                'Add List dos subitens
                If String.IsNullOrEmpty(Convert.ToString(objIluminacaoPublica.FAIXA_FIM)) Then
                    xItem.SubItems.Add(Space(1))
                Else
                    xItem.SubItems.Add(objIluminacaoPublica.FAIXA_FIM)
                End If

                'Add List dos subitens
                If String.IsNullOrEmpty(objIluminacaoPublica.TIPO) Then
                    xItem.SubItems.Add(Space(1))
                Else
                    ' TIPO is a code string that pegaDescTipo turns into the label shown in the
                    ' list.
                    xItem.SubItems.Add(pegaDescTipo(objIluminacaoPublica.TIPO))
                End If

                'Add List dos subitens
                If String.IsNullOrEmpty(Convert.ToString(objIluminacaoPublica.VALOR)) Then
                    xItem.SubItems.Add(Space(1))
                Else
                    xItem.SubItems.Add(objIluminacaoPublica.VALOR)
                End If

            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' New records are saved under the date in cData, so an empty date stops here before the panel
    ''' opens; lClear also empties vCodOld.
    ''' </summary>
    Private Sub lNew()

        Try

            If cData.Text = String.Empty Then
                MessageBox.Show("Selecione uma data existente ou digite uma nova data.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                cData.Focus()
                Exit Sub
            End If

            vNew = True
            Call lClear()
            framePesquisa.Enabled = False
            frameDados1.Visible = True
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the edit controls from the grid's cell texts rather than from the repository.
    ''' Example: a class cell reading "Rural" selects cClasse index 2, and lInsert or lUpdate later
    ''' read cClasse.Text "Rural" back as CLASSE 5. The indices assigned here must therefore match
    ''' the order of cClasse's items.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)

        Dim lstVal As ListViewItem

        vCodigo = Items

        Try
            For Each lstVal In lvwIluminacaoPublicas.Items

                If lstVal.Name = vCodigo Then
                    ' The item text is the ID column, so vCodOld becomes the ID that lUpdate will
                    ' send.
                    vCodOld = IIf(String.IsNullOrEmpty(lstVal.Text), " ", lstVal.Text)

                    If IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Industrial" Then
                        cClasse.SelectedIndex = 0
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Industrial" Then
                        cClasse.SelectedIndex = 0
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Industrial" Then
                        cClasse.SelectedIndex = 0
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Industrial" Then
                        cClasse.SelectedIndex = 0
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Comercial" Then
                        cClasse.SelectedIndex = 1
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Rural" Then
                        cClasse.SelectedIndex = 2
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Poder Público Municipal" Then
                        cClasse.SelectedIndex = 3
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Poder Público Estadual" Then
                        cClasse.SelectedIndex = 4
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Poder Público Federal" Then
                        cClasse.SelectedIndex = 5
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Serviço Público" Then
                        cClasse.SelectedIndex = 6
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Consumo Próprio" Then
                        cClasse.SelectedIndex = 7
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(1).Text), " ", lstVal.SubItems(1).Text) = "Residencial" Then
                        cClasse.SelectedIndex = 8
                    End If

                    ' A blank cell becomes a single space. That passes cmdSalvar's length check,
                    ' but it trims to empty in lUpdate, the conversion throws, and the save
                    ' reports failure.
                    tFaixaIni.Text = IIf(String.IsNullOrEmpty(lstVal.SubItems(2).Text), " ", lstVal.SubItems(2).Text)

                    tFaixaFim.Text = IIf(String.IsNullOrEmpty(lstVal.SubItems(3).Text), " ", lstVal.SubItems(3).Text)

                    ' Only "Valor Fixo" and "Percentual" match; any other cell text leaves cTipo
                    ' as it was.
                    If IIf(String.IsNullOrEmpty(lstVal.SubItems(4).Text), "F", lstVal.SubItems(4).Text) = "Valor Fixo" Then
                        cTipo.SelectedIndex = 0
                    ElseIf IIf(String.IsNullOrEmpty(lstVal.SubItems(4).Text), "P", lstVal.SubItems(4).Text) = "Percentual" Then
                        cTipo.SelectedIndex = 1
                    End If

                    tValor.Text = IIf(String.IsNullOrEmpty(lstVal.SubItems(5).Text), " ", lstVal.SubItems(5).Text)

                End If
            Next

            lstVal = Nothing

        Catch ex As Exception
        End Try

    End Sub

    Private Sub lEdit(ByRef Item As String)

        vCodigo = Item

        Try

            Call PreencherValoresList(vCodigo)

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Load depends on this leaving at least one item in cMunicip before it selects index 0.
    ''' </summary>
    Private Sub PreencheCombobox()

        Try
            PreencherMunic(cMunicip)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Also empties vCodOld, which removes both the ID filter of lAtualizaList and the record that
    ''' lUpdate would target.
    ''' </summary>
    Private Sub lClear()

        Try
            cClasse.SelectedIndex = 0
            tFaixaIni.Text = String.Empty
            tFaixaFim.Text = String.Empty
            cTipo.SelectedIndex = 0
            tValor.Text = String.Empty
            vCodOld = String.Empty
        Catch ex As Exception
        End Try

    End Sub
    Private Sub lClose()

        Try
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Turns a stored class code into its label: codes 0 to 3 give "Industrial", and 61, 62 and 63
    ''' give the municipal, state and federal public-power labels; for example "62" gives "Poder
    ''' Público Estadual". An unmapped code leaves result unassigned, so Nothing is returned.
    ''' </summary>
    Private Function pegaDescClasse(ByRef Cod As String) As String
        Dim result As String
        Try
            If Cod = "0" Or Cod = "1" Or Cod = "2" Or Cod = "3" Then
                result = "Industrial"
            ElseIf Cod = "4" Then
                result = "Comercial"
            ElseIf Cod = "5" Then
                result = "Rural"
            ElseIf Cod = "61" Then
                result = "Poder Público Municipal"
            ElseIf Cod = "62" Then
                result = "Poder Público Estadual"
            ElseIf Cod = "63" Then
                result = "Poder Público Federal"
            ElseIf Cod = "7" Then
                result = "Serviço Público"
            ElseIf Cod = "8" Then
                result = "Consumo Próprio"
            ElseIf Cod = "9" Then
                result = "Residencial"
            End If
        Catch ex As Exception
            result = String.Empty
        End Try

        pegaDescClasse = result

    End Function
    ''' <summary>
    ''' "F" gives "Valor Fixo" and "P" gives "Percentual"; any other code returns Nothing.
    ''' </summary>
    Private Function pegaDescTipo(ByRef Cod As String) As String
        Dim result As String
        Try
            If Cod = "F" Then
                result = "Valor Fixo"
            ElseIf Cod = "P" Then
                result = "Percentual"
            End If
        Catch ex As Exception
            result = String.Empty
        End Try

        pegaDescTipo = result

    End Function
    ''' <summary>
    ''' Builds an entity from the edit controls and inserts it; any conversion or repository
    ''' exception makes it return False. The class comes from cClasse.Text, and Industrial is always
    ''' stored as 0. The type index sets three fields together: index 0 gives TIPO "F", TPCONS "N"
    ''' and TPFAIXA "N", while index 1 gives "P", "A" and "T". The ID is left unset.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim dados As ENTIDADE.entidadeIluminacaoPublica = New ENTIDADE.entidadeIluminacaoPublica
        Dim rDados As BLL.Repositorio.repositorioIluminacaoPublica = New BLL.Repositorio.repositorioIluminacaoPublica

        'Inserções
        Try

            ' CStr of an empty selection is treated as "0" before the Int32 conversion.
            dados.CIDADE = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(CStr(cMunicip.SelectedValue)), "0", cMunicip.SelectedValue)))

            If cClasse.Text = "Industrial" Then
                dados.CLASSE = 0
            ElseIf cClasse.Text = "Comercial" Then
                dados.CLASSE = 4
            ElseIf cClasse.Text = "Rural" Then
                dados.CLASSE = 5
            ElseIf cClasse.Text = "Poder Público Municipal" Then
                dados.CLASSE = 61
            ElseIf cClasse.Text = "Poder Público Estadual" Then
                dados.CLASSE = 62
            ElseIf cClasse.Text = "Poder Público Federal" Then
                dados.CLASSE = 63
            ElseIf cClasse.Text = "Serviço Público" Then
                dados.CLASSE = 7
            ElseIf cClasse.Text = "Consumo Próprio" Then
                dados.CLASSE = 8
            ElseIf cClasse.Text = "Residencial" Then
                dados.CLASSE = 9
            End If

            dados.FAIXA_INI = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(tFaixaIni.Text), "0", tFaixaIni.Text)))

            dados.FAIXA_FIM = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(tFaixaFim.Text), "0", tFaixaFim.Text)))

            If cTipo.SelectedIndex = 0 Then
                dados.TIPO = "F"
            ElseIf cTipo.SelectedIndex = 1 Then
                dados.TIPO = "P"
            End If

            dados.VALOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(tValor.Text), "0", tValor.Text)))

            ' The record date is the text in cData, with the current time used only when it is
            ' empty.
            dados.DATA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(cData.Text), Date.Now, cData.Text)))

            If cTipo.SelectedIndex = 0 Then
                dados.TPCONS = "N"
                dados.TPFAIXA = "N"
            ElseIf cTipo.SelectedIndex = 1 Then
                dados.TPCONS = "A"
                dados.TPFAIXA = "T"
            End If

            rDados.Insert(dados)

            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try

    End Function
    ''' <summary>
    ''' Uses the same control-to-field mapping as lInsert, and adds the ID of the row loaded by the
    ''' double-click.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim dados As ENTIDADE.entidadeIluminacaoPublica = New ENTIDADE.entidadeIluminacaoPublica
        Dim rDados As BLL.Repositorio.repositorioIluminacaoPublica = New BLL.Repositorio.repositorioIluminacaoPublica

        Try

            dados.CIDADE = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(CStr(cMunicip.SelectedValue)), "0", cMunicip.SelectedValue)))

            If cClasse.Text = "Industrial" Then
                dados.CLASSE = 0
            ElseIf cClasse.Text = "Comercial" Then
                dados.CLASSE = 4
            ElseIf cClasse.Text = "Rural" Then
                dados.CLASSE = 5
            ElseIf cClasse.Text = "Poder Público Municipal" Then
                dados.CLASSE = 61
            ElseIf cClasse.Text = "Poder Público Estadual" Then
                dados.CLASSE = 62
            ElseIf cClasse.Text = "Poder Público Federal" Then
                dados.CLASSE = 63
            ElseIf cClasse.Text = "Serviço Público" Then
                dados.CLASSE = 7
            ElseIf cClasse.Text = "Consumo Próprio" Then
                dados.CLASSE = 8
            ElseIf cClasse.Text = "Residencial" Then
                dados.CLASSE = 9
            End If

            dados.FAIXA_INI = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(tFaixaIni.Text), "0", tFaixaIni.Text)))

            dados.FAIXA_FIM = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(tFaixaFim.Text), "0", tFaixaFim.Text)))

            If cTipo.SelectedIndex = 0 Then
                dados.TIPO = "F"
            ElseIf cTipo.SelectedIndex = 1 Then
                dados.TIPO = "P"
            End If

            dados.VALOR = Convert.ToDouble(Trim(IIf(String.IsNullOrEmpty(tValor.Text), "0", tValor.Text)))

            dados.DATA = Convert.ToDateTime(Trim(IIf(String.IsNullOrEmpty(cData.Text), Date.Now, cData.Text)))

            If cTipo.SelectedIndex = 0 Then
                dados.TPCONS = "N"
                dados.TPFAIXA = "N"
            ElseIf cTipo.SelectedIndex = 1 Then
                dados.TPCONS = "A"
                dados.TPFAIXA = "T"
            End If

            ' An empty vCodOld sends ID 0.
            dados.ID = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vCodOld), "0", vCodOld)))

            rDados.Update(dados)

            lUpdate = True

        Catch ex As Exception
            lUpdate = False
        End Try

    End Function
    ''' <summary>
    ''' Returns True unless Delete throws; btExcluir shows the matching message and refreshes the
    ''' list only on True.
    ''' </summary>
    Private Function lDelete(ByRef objIluminacaoPublica As ENTIDADE.entidadeIluminacaoPublica) As Boolean

        Dim rIluminacao As BLL.Repositorio.repositorioIluminacaoPublica = New BLL.Repositorio.repositorioIluminacaoPublica

        'Delete
        Try
            rIluminacao.Delete(objIluminacaoPublica)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try

    End Function

End Class
