' Maintains a list of municipalities in a desktop form. It loads them through repositorioMunic
' into a seven-column ListView and copies the focused row into the edit fields. LigDes switches
' the form between a browse mode and a data-entry mode, and the cmdSair caption doubles as the
' flag that decides whether Sair closes the form or cancels entry. Saving either inserts a new
' municipality with the next codnum or, in edit mode, rewrites only its billing account. Deletion
' is refused while districts or other uses refer to the code. A separate button rebuilds the
' composite codes of the logra and bairro tables from their parent UF, city, district and bairro
' codes.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmCadastroCidades
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives each ListViewItem created by AddListItem through its ByRef parameter, so after a
    ''' reload it refers to the last row added.
    ''' </summary>
    Private mItem As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Code of the row last loaded into the edit fields; both lEdit(Item) and PreencherValoresList
    ''' set it.
    ''' </summary>
    Private vCodigo As String
    ''' <summary>
    ''' Chooses the save path in cmdSalvar_Click: True after lNew leads to lInsert, and False after
    ''' the parameterless lEdit leads to lUpdate.
    ''' </summary>
    Private vNew As Boolean
    ''' <summary>
    ''' Holds the answer from the delete confirmation; only vbYes goes on to delete, so No and
    ''' Cancel both leave the record in place.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' Input mask for the billing account, read from the conta.Mascara setting on load and applied
    ''' to mskConta_Faturamento.
    ''' </summary>
    Private vMascara As String

    Private Sub FrmCadastroCidades_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            vMascara = GetConfig("conta.Mascara", Nothing, Nothing, "")
            mskConta_Faturamento.Mask = vMascara
            'Preparar ListView e carrega conteudo
            Call lAtualizaList()
            ' Preenche o combobox
            Call PreencheCombobox()
            ' Carrega o primeiro registro
            If lvwCidades.Items.Count > 0 Then
                ' The combo is filled before the first row is loaded so that PreencherValoresList
                ' can select that row's UF in cmbUf; lAtualizaList has already focused item 0, so
                ' that row is the one shown.
                Call lEdit(lvwCidades.FocusedItem.Text.Trim)
            End If
            ' Configuração inicial de ligar/desligar
            Call LigDes(True)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadastroCidades_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lvwCidades_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwCidades.ColumnClick
        Dim clickedCol As System.Windows.Forms.ColumnHeader = Me.lvwCidades.Columns(eventArgs.Column)
        Try
            ' A new comparer is built for the clicked column index each time, and Sort reorders
            ' the existing items by that column.
            lvwCidades.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwCidades.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwCidades_ColumnClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Double-click only loads the focused row into the fields; it does not change which controls
    ''' are enabled.
    ''' </summary>
    Private Sub lvwCidades_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwCidades.DoubleClick
        Try
            If lvwCidades.Items.Count > 0 Then
                lEdit(lvwCidades.FocusedItem.Text.Trim)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwCidades_DoubleClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmbUf_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUf.SelectedIndexChanged
        Try
            ' The combo items are cast to entidadeUf, and their CODNUM is copied as text into
            ' txtIdUf, which lInsert later reads as the new municipality's CODUF.
            txtIdUf.Text = Convert.ToString(CType(Me.cmbUf.SelectedItem, entidadeUf).CODNUM)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbUf_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try
            ' Whether this closes the form or only cancels entry depends on the button caption;
            ' see lClose.
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSair_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            ' Ligar Desligar
            Call LigDes(True)
            'seta pra fechar
            cmdSair.Text = "&Fechar"

            ' The form is put back into browse mode before saving. Only a failed insert returns it
            ' to entry mode with the Cancelar caption, while a failed update leaves it in browse
            ' mode.
            If vNew = True Then
                If lInsert() = True Then
                    MessageBox.Show("Cidade criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call lAtualizaList()
                    ' After the reload, lAtualizaList has focused item 0, so the first listed row
                    ' is loaded, which is not necessarily the city just created.
                    Call lEdit(lvwCidades.FocusedItem.Text.Trim)
                Else
                    MessageBox.Show("Cidade não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call LigDes(False)
                    cmdSair.Text = "&Cancelar"
                    Exit Sub
                End If
            Else
                If lUpdate() = True Then
                    MessageBox.Show("Cidade atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' A successful update clears the fields and reloads the list but loads no row
                    ' back into them.
                    Call lClear()
                    Call lAtualizaList()
                Else
                    MessageBox.Show("Cidade não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Dim lObjMunic As New entidadeMunic
        Dim lobjUF = New entidadeUCFaturamento
        Try
            ' Deletion acts on the focused row only when it is also selected. The checks then run
            ' in order: confirmation, attached districts through VerificaFilho, other uses through
            ' VerificaSeEstaSendoUsado, and only then lDelete.
            If lvwCidades.FocusedItem.Selected Then
                'Testa se existe item selecionado
                If lvwCidades.Items.Count > 0 Then
                    vResp = MessageBox.Show("Deseja Realmente Excluir " & lvwCidades.FocusedItem.Text & " ?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    'Teste a resposta
                    If vResp = vbYes Then
                        'Exclui o registro
                        lObjMunic.COD = lvwCidades.FocusedItem.Text
                        ' The same city code is handed to VerificaSeEstaSendoUsado through the
                        ' GRUPO property of an entidadeUCFaturamento.
                        lobjUF.GRUPO = lvwCidades.FocusedItem.Text

                        If VerificaFilho(lObjMunic) = False Then
                            If VerificaSeEstaSendoUsado(lobjUF) = False Then
                                If Not lDelete(lObjMunic) Then
                                    MessageBox.Show("Cidade não pode ser excluída!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                Else
                                    MessageBox.Show("Cidade excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call lAtualizaList()
                                    ' The list may now be empty, so the first row is loaded only
                                    ' when one remains.
                                    If lvwCidades.Items.Count > 0 Then Call lEdit(lvwCidades.FocusedItem.Text.Trim)
                                End If
                            Else
                                MessageBox.Show("Este código esta sendo usado por " & vMsg & " e por isso não pode ser excluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        Else
                            MessageBox.Show("Este código possue distrito(s) amarrado(s) a ele. Por isso não pode ser excluído!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                    ElseIf vResp = 2 Then
                        ' A Cancel answer exits here; a No answer matches neither branch and falls
                        ' through with the same effect.
                        Exit Sub
                    End If
                Else
                    MessageBox.Show("Você precisa selecionar algum registro", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub FrmCadastroCidades_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            ' Escape (27) acts like the Sair button, and Enter (13) is handed to TabEnter. The
            ' character is then written back from KeyAscii, and a value of 0 at that point marks
            ' the key as handled so the control does not receive it.
            If KeyAscii = 27 Then
                cmdSair_Click(cmdSair, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmCadastroCidades_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lAtualizaList()
        Try
            ' Carregar o grid com os Registros
            CarregarGrid(Nothing)

            ' Count is used as a Boolean here, so any nonzero count selects, focuses and scrolls
            ' to item 0; callers read FocusedItem right after this and rely on that focus.
            If Me.lvwCidades.Items.Count Then
                Me.lvwCidades.Focus()
                lvwCidades.Items(0).Selected = True
                lvwCidades.FocusedItem = lvwCidades.Items(0)
                lvwCidades.Items(0).EnsureVisible()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lAtualizaList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub PrepararListView()
        Try
            Me.lvwCidades.Items.Clear()
            Me.lvwCidades.Columns.Clear()
            ' Column order must match the subitem order in AddListItem and the indices read in
            ' PreencherValoresList: 0 code, 1 name, 2 UF, 3 zone, 4 IBGE, 5 codnum, 6 account.
            Me.lvwCidades.Columns.Add(System.String.Empty, "Código", 50)
            Me.lvwCidades.Columns.Add(System.String.Empty, "Município", 100)
            Me.lvwCidades.Columns.Add(System.String.Empty, "UF", 50)
            Me.lvwCidades.Columns.Add(System.String.Empty, "Zona", 100)
            Me.lvwCidades.Columns.Add(System.String.Empty, "Ibge", 100)
            ' Zero width hides the codnum column while still keeping it as subitem 5 for
            ' PreencherValoresList.
            Me.lvwCidades.Columns.Add(System.String.Empty, "codnum", 0)
            Me.lvwCidades.Columns.Add(System.String.Empty, "Conta", 200)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objMunic As entidadeMunic)
        Try
            Dim xRepositorio As Repositorio.repositorioMunic = New Repositorio.repositorioMunic

            ' The columns and rows are rebuilt from scratch on every call; objMunic is passed
            ' straight to repositorioMunic.Select, and lAtualizaList passes Nothing.
            PrepararListView()

            For Each lEntidade As entidadeMunic In xRepositorio.Select(objMunic)
                AddListItem(mItem, lEntidade)
            Next

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objMunic As entidadeMunic)
        Try
            ' The item key (Name) is the UF's CODNUM, and the text is the municipality code.
            ' PreencherValoresList converts the key back to an integer to select cmbUf, so it must
            ' stay numeric.
            xItem = Me.lvwCidades.Items.Add(objMunic.entidadeUF.CODNUM.ToString, objMunic.COD, String.Empty)

            ' Empty values get a single-space placeholder instead of being skipped, so every row
            ' has exactly seven columns and the subitem indices stay aligned.
            If IsNothing(objMunic.NOME) OrElse objMunic.NOME = String.Empty Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMunic.NOME)
            End If
            If IsNothing(objMunic.entidadeUF.UF) OrElse objMunic.entidadeUF.UF = String.Empty Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMunic.entidadeUF.UF)
            End If
            If IsNothing(objMunic.ZONA) OrElse objMunic.ZONA = String.Empty Then
                ' A missing zone is shown as 000 rather than a blank.
                xItem.SubItems.Add("000")
            Else
                xItem.SubItems.Add(objMunic.ZONA)
            End If
            If IsNothing(objMunic.IBGE) OrElse objMunic.IBGE = String.Empty Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMunic.IBGE)
            End If
            If IsNothing(objMunic.CODNUM.ToString) OrElse objMunic.CODNUM.ToString = String.Empty Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMunic.CODNUM.ToString)
            End If
            If IsNothing(objMunic.CONTA_FATURAMENTO) OrElse objMunic.CONTA_FATURAMENTO = String.Empty Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objMunic.CONTA_FATURAMENTO)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencheCombobox()
        Try
            PreencherUf(cmbUf)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Dim i As System.Windows.Forms.ListViewItem
        Try
            ' Scans every row and copies the one whose text equals the code exactly. If none
            ' matches, the fields keep their previous values; if several match, the last one wins.
            For Each i In lvwCidades.Items
                If i.Text = vCodigo Then
                    txtCodigo.Text = i.Text
                    txtCidade.Text = i.SubItems(1).Text
                    ' When this changes the selection, cmbUf_SelectedIndexChanged fires and
                    ' refreshes txtIdUf from the chosen UF.
                    cmbUf.SelectedValue = Convert.ToInt32(i.Name.Trim)
                    txtZona.Text = i.SubItems(3).Text
                    txtIbge.Text = i.SubItems(4).Text
                    ' txtIdCid receives the hidden codnum column, the municipality's own numeric
                    ' id.
                    txtIdCid.Text = i.SubItems(5).Text
                    mskConta_Faturamento.Text = i.SubItems(6).Text
                End If
            Next i
            i = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LigDes(ByVal ablnAux As Boolean)
        Try
            ' True is browse mode, with the search frame and Novo enabled and the data frame and
            ' Salvar disabled; False is entry mode, with the opposite settings.
            Me.fmePesquisa.Enabled = ablnAux
            Me.fmeDados.Enabled = Not ablnAux
            Me.cmdNovo.Enabled = ablnAux
            Me.cmdSalvar.Enabled = Not ablnAux
            ' Excluir is enabled only while at least one city is listed.
            Me.cmdExcluir.Enabled = ablnAux And lvwCidades.Items.Count > 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lEdit(ByRef Item As String)
        ' Loads a row by code into the fields. It is separate from the parameterless lEdit
        ' overload, which only switches the form to edit mode.
        vCodigo = Item
        Try
            Call PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ' ****************************************************
    ' Prepara o ambiente para Novo registro
    ' ****************************************************
    Private Sub lNew()
        Try
            ' vNew is set first so that the next Salvar takes the insert path. The four identity
            ' fields are re-enabled because the parameterless lEdit disables them.
            vNew = True
            Call LigDes(False)
            txtZona.Enabled = True
            txtIbge.Enabled = True
            txtCidade.Enabled = True
            cmbUf.Enabled = True
            ' lClose checks for this caption and cancels instead of closing.
            cmdSair.Text = "&Cancelar"
            Call lClear()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lNew", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ' ****************************************************
    ' Limpar a tela
    ' ****************************************************
    Private Sub lClear()
        Try
            txtCodigo.Text = String.Empty
            txtIdCid.Text = String.Empty
            txtIdUf.Text = String.Empty
            txtZona.Text = String.Empty
            txtIbge.Text = String.Empty
            txtCidade.Text = String.Empty
            mskConta_Faturamento.Text = String.Empty
            ' Runs after txtIdUf has been emptied; when the index actually changes,
            ' cmbUf_SelectedIndexChanged refills txtIdUf from the first UF.
            cmbUf.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ' *********************************************
    ' Fecha o form
    ' *********************************************
    Private Sub lClose()
        Try
            ' The caption is the mode flag. &Fechar means browse mode and closes the form; any
            ' other caption returns to browse mode and restores &Fechar. cmdSalvar_Click and lNew
            ' set the same literal strings, so they must stay in step.
            If cmdSair.Text = "&Fechar" Then
                Me.Close()
            Else
                ' Ligar Desligar
                Call LigDes(True)
                'seta pra fechar
                cmdSair.Text = "&Fechar"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ' ****************************************************
    ' Gravar novo registro
    ' ****************************************************
    Private Function lInsert() As Boolean
        Dim lObjMunic As New entidadeMunic
        Dim lRepoMunic As New Repositorio.repositorioMunic
        Dim lCod As Integer
        Dim lObjAtualizaBD As New entidadeAtualizaBancoDados
        Dim lRepoAtualizaBD As New Repositorio.repositorioAtualizaBancoDados
        ' The next codnum is max(codnum)+1 over MUNIC; for example, a highest value of 57 gives
        ' 58. This query runs before the Try, so a failure here reaches the caller's error
        ' handler.
        lObjAtualizaBD.QUERY_NAME = "SELECT max(codnum) + 1 as Codnum FROM MUNIC"
        Dim dtbResultado As DataTable = lRepoAtualizaBD.Consultar(lObjAtualizaBD)
        Try
            For Each lLinha As DataRow In dtbResultado.Rows
                ' On an empty MUNIC, max returns NULL, so the first city gets codnum 1.
                If IsDBNull(lLinha.Item("CodNum")) Then
                    lCod = 1
                Else
                    lCod = lLinha.Item("Codnum")
                End If
            Next

            lObjMunic.CODNUM = lCod
            lObjMunic.NOME = txtCidade.Text
            ' CODUF is read from txtIdUf, which cmbUf_SelectedIndexChanged fills. Non-numeric text
            ' makes CInt throw, and the function then returns False.
            lObjMunic.CODUF = CInt(txtIdUf.Text)
            lObjMunic.ZONA = txtZona.Text
            lObjMunic.IBGE = txtIbge.Text
            ' Commas in the masked account are turned into dots before saving, so 1,01,002 is
            ' stored as 1.01.002.
            lObjMunic.CONTA_FATURAMENTO = Replace(mskConta_Faturamento.Text, ",", ".")
            lRepoMunic.Insert2(lObjMunic)
            lInsert = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lInsert = False
        End Try
    End Function

    ''' <summary>
    ''' Returns False after showing the error, so cmdExcluir_Click reports the failure and skips the
    ''' reload.
    ''' </summary>
    Private Function lDelete(ByRef objMunic As entidadeMunic) As Boolean
        Dim xRepositorio As New Repositorio.repositorioMunic
        Try
            xRepositorio.Delete(objMunic)
            lDelete = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lDelete = False
        End Try
    End Function
    Private Function VerificaFilho(ByRef objMunic As entidadeMunic) As Boolean
        Dim objDist As New entidadeDistrito
        Dim objBLLDist As New Repositorio.repositorioDistrito
        Try
            objDist.COD = objMunic.COD
            Dim dtb As DataTable
            dtb = objBLLDist.SelectCount(objDist)

            ' The first column of the first row of SelectCount is read as the number of districts
            ' tied to the city code; any positive count blocks deletion.
            If Convert.ToInt32(dtb.Rows(0).ItemArray(0).ToString) > 0 Then
                VerificaFilho = True
            Else
                VerificaFilho = False
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaFilho", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On error the function answers True, so a failed check blocks deletion instead of
            ' allowing it.
            VerificaFilho = True
        End Try
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim strQuery As String
        Dim objEntidadeAtualizaBD As New entidadeAtualizaBancoDados
        Dim objRepoAtualizaBD As New Repositorio.repositorioAtualizaBancoDados
        Dim objEntidadeExecutaBD As New entidadeAtualizaBancoDados
        Dim objRepoExecutaBD As New Repositorio.repositorioAtualizaBancoDados
        Try
            strQuery = ""
            ' Rebuilds every logra code from its parent codes, then every bairro code. Each row
            ' gets its own lookups and one UPDATE.
            strQuery = "select * from logra order by cod asc"
            objEntidadeAtualizaBD.QUERY_NAME = strQuery
            Dim dtbResult As DataTable = objRepoAtualizaBD.Consultar(objEntidadeAtualizaBD)
            Dim lUf As Object
            Dim lCid As Object
            Dim lDis As Object
            Dim lBai As Object
            Dim lRua As Object
            Dim lCod As Object
            If dtbResult.Rows.Count > 0 Then
                For Each rowDefault As DataRow In dtbResult.Rows
                    lCid = Trim(rowDefault("codcid"))
                    lBai = Trim(rowDefault("codbai"))
                    lRua = Trim(rowDefault("codnum"))

                    lCod = Trim(rowDefault("cod"))
                    strQuery = ""
                    ' The district comes from distrito rows with this codcid. If several match,
                    ' the last one read wins; if none match, lDis keeps the value from the
                    ' previous street.
                    strQuery = "select cod from distrito where codcid =  " & lCid

                    objEntidadeAtualizaBD.QUERY_NAME = strQuery
                    Dim dtbResult2 As DataTable = objRepoAtualizaBD.Consultar(objEntidadeAtualizaBD)
                    If dtbResult2.Rows.Count > 0 Then
                        For Each rowDefault2 As DataRow In dtbResult2.Rows
                            lDis = Trim(rowDefault2("cod"))
                        Next
                    End If
                    strQuery = ""
                    ' lUf likewise keeps the previous row's value when munic has no row for the
                    ' city.
                    strQuery = "select coduf from munic where cod =  " & lCid

                    objEntidadeAtualizaBD.QUERY_NAME = strQuery
                    Dim dtbResult3 As DataTable = objRepoAtualizaBD.Consultar(objEntidadeAtualizaBD)
                    If dtbResult3.Rows.Count > 0 Then
                        For Each rowDefault3 As DataRow In dtbResult3.Rows
                            lUf = Trim(rowDefault3("coduf"))
                        Next
                    End If

                    Dim query As String = ""
                    ' Fixed-width pieces are joined into a 15-character code: UF (2), city (4),
                    ' district (2), bairro (3) and street (4). For UF 3, city 45, district 1,
                    ' bairro 7 and street 12, the result is 030045010070012.
                    query = VB6.Format(lUf, "00") & VB6.Format(lCid, "0000") & VB6.Format(lDis, "00") & VB6.Format(lBai, "000") & VB6.Format(lRua, "0000")


                    strQuery = ""
                    ' The WHERE clause matches the old code together with the current codnum,
                    ' codcid and codbai, so only that street row is rewritten.
                    strQuery = "update logra set cod = '" & query & "' WHERE cod = '" & lCod & "' and codnum = '" & _
                                lRua & "' and codcid = '" & lCid & "' and codbai = '" & lBai & "'"

                    objEntidadeExecutaBD.QUERY_NAME = strQuery
                    objRepoExecutaBD.Execute(objEntidadeExecutaBD)
                Next
            End If

            strQuery = ""
            ' The bairro pass runs after all streets. It starts with lUf and lCid holding the
            ' values from the last street, and keeps them when its own lookups return no rows.
            strQuery = "select * from bairro order by cod asc"
            objEntidadeAtualizaBD.QUERY_NAME = strQuery
            dtbResult = objRepoAtualizaBD.Consultar(objEntidadeAtualizaBD)
            If dtbResult.Rows.Count > 0 Then
                For Each rowDefault As DataRow In dtbResult.Rows
                    lDis = Trim(rowDefault("coddist"))
                    lBai = Trim(rowDefault("codnum"))
                    lRua = Trim(rowDefault("cod"))
                    strQuery = ""
                    ' Here the city is found from the district, the reverse of the lookup used in
                    ' the street pass.
                    strQuery = "select codcid from distrito where cod =  " & lDis

                    objEntidadeAtualizaBD.QUERY_NAME = strQuery
                    Dim dtbResult2 As DataTable = objRepoAtualizaBD.Consultar(objEntidadeAtualizaBD)
                    If dtbResult2.Rows.Count > 0 Then
                        For Each rowDefault2 As DataRow In dtbResult2.Rows
                            lCid = Trim(rowDefault2("codcid"))
                        Next
                    End If
                    strQuery = ""
                    strQuery = "select coduf from munic where cod =  " & lCid

                    objEntidadeAtualizaBD.QUERY_NAME = strQuery
                    Dim dtbResult3 As DataTable = objRepoAtualizaBD.Consultar(objEntidadeAtualizaBD)
                    If dtbResult3.Rows.Count > 0 Then
                        For Each rowDefault3 As DataRow In dtbResult3.Rows
                            lUf = Trim(rowDefault3("coduf"))
                        Next
                    End If

                    Dim query As String = ""
                    ' Bairro codes drop the street part and are 11 characters long; for example,
                    ' UF 3, city 45, district 1 and bairro 7 give 03004501007.
                    query = VB6.Format(lUf, "00") & VB6.Format(lCid, "0000") & VB6.Format(lDis, "00") & VB6.Format(lBai, "000")


                    strQuery = ""
                    ' lRua holds bairro.cod here, that is, the old code being replaced.
                    strQuery = "UPDATE bairro SET cod = '" & query & "' WHERE cod = '" & lRua & "' and " & _
                                "codnum = '" & lBai & "' and coddist = '" & lDis & "'"

                    objEntidadeExecutaBD.QUERY_NAME = strQuery
                    objRepoExecutaBD.Execute(objEntidadeExecutaBD)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Button1_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdEditar_Click(sender As Object, e As EventArgs) Handles cmdEditar.Click
        Try
            ' Editar only unlocks the account field of the row already loaded. It leaves the
            ' search frame, Novo and the Sair caption as they are.
            lEdit()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEditar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets vNew to False so that Salvar takes lUpdate. Because lUpdate writes only the billing
    ''' account, every other identity field is locked.
    ''' </summary>
    Private Sub lEdit()
        Try
            'prepara ambiente para edição de dados
            vNew = False
            fmeDados.Enabled = True
            mskConta_Faturamento.Enabled = True
            txtZona.Enabled = False
            txtIbge.Enabled = False
            txtCidade.Enabled = False
            cmbUf.Enabled = False
            cmdSalvar.Enabled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' ****************************************************
    ' Gravar registro atualizado
    ' ****************************************************
    Private Function lUpdate() As Boolean
        Dim lObjMunic As New entidadeMunic
        Dim lRegMunic As New Repositorio.repositorioMunic
        Dim lCod As Integer
        Try
            ' The row is identified by the trimmed text of txtCodigo, so a row must already have
            ' been loaded by lEdit(Item). Update_Conta receives only COD and the account.
            lObjMunic.COD = Trim(txtCodigo.Text)
            lObjMunic.CONTA_FATURAMENTO = Replace(mskConta_Faturamento.Text, ",", ".")
            lRegMunic.Update_Conta(lObjMunic)
            lUpdate = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lUpdate = False
        End Try
    End Function

End Class
