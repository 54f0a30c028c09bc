Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Region register screen. It switches between search mode, where the list is visible, and edit
''' mode, where the fields are editable. vNew decides whether Salvar inserts or updates.
''' </summary>
Friend Class frmCadastroRegiao

    Private mItem As ListViewItem
    'Variaveis Globais
    Dim vCodigo As String
    Dim vResp As Short
    ''' <summary>
    ''' True after Novo, so Salvar inserts. False after a double-click on the list, so Salvar
    ''' updates.
    ''' </summary>
    Dim vNew As Boolean
    ''' <summary>
    ''' Set when the list was empty at load. lNew uses it to leave that layout.
    ''' </summary>
    Dim bRegistros As Boolean

    'Procedimento Inicial do Form
    Private Sub frmCadRegiao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            LigDesFrame(True) 'Liga o Frame d pesquisa                   
            lAtualizaList() 'Atualiza o ListView de Regiões
            ' With no regions there is nothing to double-click. Only Novo and Sair are useful, so
            ' they move below the list frame.
            If lvwRegioes.Items.Count <= 0 Then
                'Se não existir regiões cadastradas
                'Posiciona os Botões de Novo e Fechar->No frme de Pesquisa
                cmdNovo.Top = 160 'Esta Posição 
                ' The list frame spans -5 + 163 = 158, so 160 places the buttons just under it.
                cmdSair.Top = 160 'é Abaixo do Listview
                bRegistros = True 'Flag de registro
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub lvwRegioes_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwRegioes.ColumnClick
        Dim myColumn As ColumnHeader

        myColumn = lvwRegioes.Columns.Item(eventArgs.Column)

        Try
            ' A new comparer is built for the clicked column index on every header click.
            lvwRegioes.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column) 'Seleção do Membro de Instancia Private Sort   
            lvwRegioes.Sort() 'Ordenação                          

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub lvwRegioes_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwRegioes.DoubleClick
        Try
            If lvwRegioes.Items.Count > 0 Then 'Somente se tiver algum item no listview
                LigDesFrame(False) 'Desabilita o Frame de Pesquisa                   
                vNew = False 'Habilita a Edição do Registro Selecionado
                ' The item Name holds the ID string set in AddListItem, which PreencherValoresList
                ' uses as its lookup key. A missing FocusedItem throws here and shows the generic
                ' error.
                lEdit(CStr(lvwRegioes.FocusedItem.Name.Trim)) 'Chama o processo de edição do registro
                txtDescricao.Focus() 'Foco no Campo de Descrição
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            lNew() 'Adiciona um novo registro
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            If vNew = True Then 'Nova Regiao - Cadastro                     
                If lInsert() = True Then
                    MessageBox.Show("Região criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk) 'Exibe mensagem
                    ' Re-running Load returns the form to search mode and refills the list, so the
                    ' new region appears.
                    frmCadRegiao_Load(Me, New System.EventArgs()) 'Recarrega-Rotina-Carrega Regiões
                Else
                    MessageBox.Show("Região não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk) 'Exibe mensagem
                    Exit Sub
                End If
            Else
                'Atualizacao - Cadastro
                If lUpdate() = True Then
                    MessageBox.Show("Região atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk) 'Exibe mensagem
                    frmCadRegiao_Load(Me, New System.EventArgs()) 'Recarrega-Rotina-Carrega Regiões
                Else
                    MessageBox.Show("Região não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Asterisk) 'Exibe mensagem
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click

        Dim objRegiao As New entidadeRegiao()
        Try
            ' DialogResult and MsgBoxResult share numeric values (Yes = 6, Cancel = 2). No and
            ' Cancel both leave without deleting.
            vResp = MessageBox.Show("Deseja realmente excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question) 'Verifica se o Usuário realmente deseja excluir o registro
            If vResp = MsgBoxResult.Yes Then 'Se sim
                ' The ID is read from the read-only txtId. Text that is not numeric throws and
                ' reaches the generic error message.
                objRegiao.ID = Convert.ToInt32(txtId.Text) ' ID
                If lDelete(objRegiao) = False Then 'Chama exclusão 
                    MessageBox.Show("Região não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Asterisk) 'Exibe mensagem
                    Exit Sub
                Else
                    MessageBox.Show("Região excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Asterisk) 'Exibe mensagem
                    frmCadRegiao_Load(Me, New System.EventArgs()) 'Recarrega-Rotina-Carrega Regiões
                End If
            ElseIf vResp = MsgBoxResult.Cancel Then
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Try
            lClose() 'Fecha o Form
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        Try
            With txtDescricao
                .SelectionStart = 0 'Seleciona o conteúdo do objeto TextBox (txtDescricao)                 
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub txtSigla_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtSigla.Enter
        Try
            With txtSigla
                .SelectionStart = 0 'Seleciona o conteúdo do objeto TextBox (txtSigla)                 
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub frmCadRegiao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Keys.Escape (27) and Keys.Enter (13) equal the ESC and CR character codes, so
            ' comparing them with Asc works. KeyPreview lets the form see these keys before the
            ' focused control does.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                'Tecla ESC pressionada
                cmdSair_Click(cmdSair, New System.EventArgs()) 'Chama o click do Botão Fechar
            ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
                'Tecla ENTER pressionada
                moduleGlobal.TabEnter(KeyAscii, eventArgs) '  'TAB = ENTER
            End If
            ' Writes the key code back to the event, in case it was changed above.
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A zero code means the keystroke is consumed and not passed on to the control.
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try

    End Sub

    Private Sub lAtualizaList()
        ' Criar Objeto Regiao
        Dim objRegiao As New entidadeRegiao()
        Try
            ' Carregar Listiview
            CarregarGrid(objRegiao)
            ' Posicionar no primeiro Item do ListView
            If lvwRegioes.Items.Count <> 0 Then
                lvwRegioes.Focus()
                ' Selecting and focusing the first item gives the double-click handler a
                ' FocusedItem to read.
                lvwRegioes.Items(0).Selected() = True
                lvwRegioes.FocusedItem = lvwRegioes.Items.Item(0)
                lvwRegioes.Items.Item(0).EnsureVisible()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clearing columns as well as items keeps repeated reloads from duplicating the headers.
    ''' </summary>
    Public Sub PrepararListView()
        Try

            ' Limpar Items/Colunas
            lvwRegioes.Items.Clear()
            lvwRegioes.Columns.Clear()

            ' Configura Colunas
            lvwRegioes.Columns.Add(String.Empty, "Id", 50)
            lvwRegioes.Columns.Add(String.Empty, "Descrição", 300)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The empty entity is passed to Select as the filter. Any failure shows the generic error and
    ''' leaves the list filled only up to that point.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objRegiao As entidadeRegiao)
        ' Carregar ListView
        Dim repositorioRegiao As New repositorioRegiao()
        PrepararListView()
        Try

            For Each itemRegiao As entidadeRegiao In repositorioRegiao.Select(objRegiao)
                ' mItem is passed ByRef, so afterwards it holds the last item added.
                AddListItem(mItem, itemRegiao)
            Next itemRegiao

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error) 'Exibe erro genérico
        End Try
    End Sub

    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objRegiao As entidadeRegiao)

        Try

            ' The key argument sets Name to the ID string. Later lookups match on that Name, not
            ' on the position in the list.
            xItem = lvwRegioes.Items.Add(objRegiao.ID.ToString, objRegiao.ID.ToString, String.Empty)


            If String.IsNullOrEmpty(Convert.ToString(objRegiao.DESCRICAO)) = True Then
                ' A blank value is stored as one space, so SubItems(1) and SubItems(2) always
                ' exist for PreencherValoresList.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objRegiao.DESCRICAO)
            End If

            If String.IsNullOrEmpty(Convert.ToString(objRegiao.SIGLA)) = True Then
                xItem.SubItems.Add(Space(1))
            Else
                ' The sigla is kept as a third subitem, although only the Id and Descrição columns
                ' are created.
                xItem.SubItems.Add(objRegiao.SIGLA)
            End If

        Catch

        End Try

    End Sub

    Private Sub PreencherValoresList(ByRef Items As String)
        ' Preenche os Valores de Edição do Form dos Itens Selecionados no Listview   
        vCodigo = Items ' Filtrar Registro
        Dim xItem As ListViewItem

        Try
            For Each xItem In lvwRegioes.Items
                ' Matches on the ID key and goes through every item without stopping at the first
                ' match.
                If xItem.Name = vCodigo Then 'Pesquisa pela PK Selecionada.
                    txtId.Text = CStr(IIf(String.IsNullOrEmpty(xItem.Text), "0", xItem.Text))
                    txtDescricao.Text = CStr(IIf(String.IsNullOrEmpty(xItem.SubItems(1).Text), "0", xItem.SubItems(1).Text))
                    txtSigla.Text = CStr(IIf(String.IsNullOrEmpty(xItem.SubItems(2).Text), "B", xItem.SubItems(2).Text))

                End If
            Next xItem
            xItem = Nothing
        Catch
        End Try
    End Sub

    Private Sub lEdit(ByRef Item As String)
        ' Carrega o Item Selecionado para Edição     
        vCodigo = Item
        Try
            PreencherValoresList(vCodigo) 'Chamada da PreenchValoresList, atraves da PK
        Catch
        End Try
    End Sub

    Private Sub lNew()
        ' Prepara o Form para Inclusão de Novo Registro
        Try
            vNew = True 'Flag que permite a Inserção de Novos Registros
            lClear() 'Limpa valores padrão nos Controles.                  

            If bRegistros = True Then
                LigDesFrame(False)
                ' 9 is the buttons' top as set in the designer.
                cmdNovo.Top = 9
                cmdSair.Top = 9
            End If

            txtDescricao.Focus() 'Joga foco na txtDescricao

        Catch
        End Try
    End Sub

    Private Sub lClear()
        ' Inicializa os Campos
        Try

            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            txtSigla.Text = String.Empty


        Catch
        End Try
    End Sub

    Private Sub lClose()
        '  Subrotina de Fechar do formulário
        Try
            Me.Close()
        Catch
        End Try
    End Sub

    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            txtDescricao.Enabled = ablnModo
            ' IIf evaluates both colour branches. The box uses Window when enabled and Control
            ' when disabled.
            txtDescricao.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))

            txtSigla.Enabled = ablnModo
            txtSigla.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' The search frame (y -5, height 163) covers the edit frame (y 54). Hiding it is what reveals
    ''' the fields, and the two frames are always enabled in opposite states.
    ''' </summary>
    Private Sub LigDesFrame(ByVal ablnModo As Boolean)
        Try
            fmePesquisa.Visible = ablnModo
            fmePesquisa.Enabled = ablnModo
            fmeCadastro.Enabled = Not ablnModo
        Catch
        End Try

    End Sub

    Private Function lInsert() As Boolean

        Dim objRegiao As New entidadeRegiao()
        Dim repositorioRegiao As New repositorioRegiao()
        Try

            ' A blank field becomes " " and is then trimmed to "", so the saved value is an empty
            ' string, never Nothing.
            objRegiao.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text)))
            objRegiao.SIGLA = Trim(CStr(IIf(String.IsNullOrEmpty(txtSigla.Text), " ", txtSigla.Text)))

            ' Any exception from Insert is reported only as False, and its detail is not kept.
            repositorioRegiao.Insert(objRegiao)

            lInsert = True
        Catch

            lInsert = False
        End Try
    End Function

    Private Function lUpdate() As Boolean

        Dim objRegiao As New entidadeRegiao()
        Dim repositorioRegiao As New repositorioRegiao()
        Try

            ' An empty ID becomes "0". Text that is not numeric throws and makes lUpdate return
            ' False.
            objRegiao.ID = Convert.ToInt32(Trim(CStr(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text))))
            objRegiao.DESCRICAO = Trim(CStr(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", txtDescricao.Text)))
            objRegiao.SIGLA = Trim(CStr(IIf(String.IsNullOrEmpty(txtSigla.Text), " ", txtSigla.Text)))

            repositorioRegiao.Update(objRegiao)
            lUpdate = True
        Catch
            lUpdate = False
        End Try
    End Function

    Private Function lDelete(ByRef objRegiao As entidadeRegiao) As Boolean
        ' Excluir a Entidade
        Dim repositorioRegiao As New repositorioRegiao()

        Try
            repositorioRegiao.Delete(objRegiao)
            lDelete = True
        Catch
            lDelete = False
        End Try
    End Function
End Class
