' Edits menu-permission profiles: a description plus one ticked or unticked tree node for every
' item of the MenuStrip handed to the constructor. getTreeFromMenu mirrors that menu into
' tvPermissoes and numbers the nodes through contTag. SetaCodigo loads a profile, rebuilds the
' tree and reapplies the saved ticks by upper-cased node name. btSalvar inserts or updates the
' profile row according to vNew, then replaces its detail rows for vintIdSistema with one row per
' node via SaveTree. tv_AfterCheck cascades ticks down and up the tree, and bChildTrigger and
' bParentTrigger stop programmatic changes from re-entering it.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmCadastroPermissaoMenu

#Region "VARIÁVEIS GLOBAIS"
    ''' <summary>
    ''' Holds the MessageBox result of the delete confirmation; it is compared with vbYes and
    ''' vbCancel, whose values match the DialogResult members.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' Set True by lNew and False after SetaCodigo loads a profile; btSalvar inserts when it is
    ''' True and updates when it is False. It starts False, so saving before either has run takes
    ''' the update branch.
    ''' </summary>
    Dim vNew As Boolean
    ''' <summary>
    ''' Running number given to each tree node's Tag while the tree is built; getTreeFromMenu resets
    ''' it to 1, and SaveNode stores the Tag as the detail ID and the parent's Tag as PARENT_ID.
    ''' </summary>
    Dim contTag As Integer = 1
    ''' <summary>
    ''' The menu the permission tree mirrors; the constructor replaces this empty default with the
    ''' caller's menu, and an empty strip yields an empty tree.
    ''' </summary>
    Dim mMenuStrip As New MenuStrip
    ''' <summary>
    ''' Gates for tv_AfterCheck: while bChildTrigger is False, a tick does not spread to children,
    ''' and while bParentTrigger is False, it does not spread to ancestors. Every routine that
    ''' clears them sets them back to True before it returns normally.
    ''' </summary>
    Dim bChildTrigger As Boolean = True
    Dim bParentTrigger As Boolean = True
#End Region

#Region "CONSTRUTOR"
    ''' <summary>
    ''' Keeps a reference to the caller's main menu, which every later tree rebuild reads from.
    ''' </summary>
    Public Sub New(ByVal pMenuPrincipal As MenuStrip)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mMenuStrip = pMenuPrincipal
    End Sub
#End Region

#Region "EVENTO LOAD"
    Private Sub frmCadastroPermissaoMenu_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            ' Applies the Windows Explorer visual style to the tree view through the uxtheme
            ' SetWindowTheme call; if it fails, only the error box appears and the form still
            ' opens.
            SetWindowTheme(tvPermissoes.Handle, "explorer", Nothing)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "EVENTOS DE DIGITAÇÃO"
    Private Sub txtCodigo_LostFocus(sender As Object, e As System.EventArgs) Handles txtCodigo.LostFocus
        Try

            ' Leaving the code box with text in it loads that profile; a non-numeric value makes
            ' CInt throw and ends in the error box.
            If txtCodigo.Text <> "" Then
                Call SetaCodigo("permissao_menu", CInt(txtCodigo.Text), 0, 0, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCodigo_GotFocus(sender As Object, e As System.EventArgs) Handles txtCodigo.GotFocus
        Try

            txtCodigo.SelectAll()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCodigo_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        Try

            ' Enter on an empty code starts a new profile; with a code present, it loads that
            ' profile, just as LostFocus does.
            If e.KeyCode = Keys.Enter Then
                If txtCodigo.Text = "" Then
                    Call Me.btNovo.PerformClick()
                Else
                    ' Suppressing the key stops the Enter keystroke from reaching the text box as
                    ' input.
                    e.SuppressKeyPress = True
                    Call SetaCodigo("permissao_menu", CInt(txtCodigo.Text), 0, 0, 0)
                End If
            ElseIf e.KeyCode = Keys.F3 Then
                ' F3 opens the general search form for the permission_menu table and passes this
                ' form to it, the same as the Pesquisar button and Ctrl+L do.
                Call frmLocalizadorGeral.SetParametros("permissao_menu", "Pesquisar Perfil", Me, "")
                Call frmLocalizadorGeral.Show()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtCodigo_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        Try

            Call SomenteInteger(e.KeyChar, Me.txtCodigo, False)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "EVENTOS DA TREEVIEW"
    Private Sub chkSelecionarTodos_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSelecionarTodos.CheckedChanged
        Try

            ' Every node is set to the box's state. Each assignment also fires tv_AfterCheck,
            ' whose cascades push the same value, so the tree ends up uniformly ticked or
            ' unticked.
            If chkSelecionarTodos.Checked = True Then
                Call SelectAllTreeViewNodes(Me.tvPermissoes.Nodes, True)
            Else
                Call SelectAllTreeViewNodes(Me.tvPermissoes.Nodes, False)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub tv_AfterCheck(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles tvPermissoes.AfterCheck
        Try

            ' Children are handled first. CheckAllChildren restores bParentTrigger before
            ' returning, so the parent step below still runs for the node the user clicked. Both
            ' directions copy the same state, so unticking a leaf also unticks every ancestor:
            ' unticking B under A leaves A unticked, while B's sibling C stays ticked.
            If bChildTrigger Then
                Call CheckAllChildren(e.Node, e.Node.Checked)
            End If

            If bParentTrigger Then
                Call CheckMyParent(e.Node, e.Node.Checked)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chkExpandirTudo_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkExpandirTudo.CheckedChanged
        Try

            If chkExpandirTudo.Checked = True Then
                Call Me.tvPermissoes.ExpandAll()
            Else
                Call Me.tvPermissoes.CollapseAll()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "EVENTOS DA TOOLSTRIP"
    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        Try

            Call frmLocalizadorGeral.SetParametros("permissao_menu", "Pesquisar Perfil", Me, "")
            Call frmLocalizadorGeral.Show()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btNovo_Click(sender As System.Object, e As System.EventArgs) Handles btNovo.Click
        Try

            Call lNew()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Try

            Call lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Dim objPermissaoMenu As New entidadePermissaoMenu
        Dim repPermissaoMenu As New repositorioPermissaoMenu

        Dim objPermissaoMenuDet As New entidadePermissaoMenuDet
        Dim repPermissaoMenuDet As New repositorioPermissaoMenuDet

        Try

            ' A blank or whitespace-only description stops the save before anything is written.
            If txtDescricao.Text.Trim = "" Then
                MessageBox.Show("Por favor, digite a descrição do perfil.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDescricao.Select()
                Exit Sub
            End If

            ' New-profile path: it runs only when the code box is empty. If a code is shown while
            ' vNew is still True, nothing is saved and no message appears.
            If vNew Then

                If txtCodigo.Text = String.Empty Then
                    If lInsert() Then

                        ' The new profile's ID is read back with SelectMax, because lInsert
                        ' returns only success or failure.
                        Dim dtb = repPermissaoMenu.SelectMax(objPermissaoMenu)

                        If dtb.Count > 0 Then

                            ' Reassigning the outer objPermissaoMenu in the loop leaves the code
                            ' box holding the last row's ID.
                            For Each objPermissaoMenu In dtb

                                txtCodigo.Text = CInt(IIf(IsDBNull(objPermissaoMenu.ID_PERMISSAO), 0, objPermissaoMenu.ID_PERMISSAO))

                            Next

                            objPermissaoMenuDet.ID_SISTEMA = vintIdSistema
                            objPermissaoMenuDet.ID_PERMISSAO = CInt(txtCodigo.Text)
                            ' The profile's existing detail rows for this system are deleted
                            ' before SaveTree inserts, so the save replaces the stored tree
                            ' instead of adding a second copy of it.
                            repPermissaoMenuDet.Delete(objPermissaoMenuDet)

                            Call SaveTree(tvPermissoes.Nodes)

                            ' Reloading shows the code zero-padded, reapplies the saved ticks and
                            ' sets vNew to False, so the next save takes the update branch. If
                            ' SelectMax returns no rows, the success message still appears without
                            ' any detail rows being written.
                            Call SetaCodigo("permissao_menu", CInt(txtCodigo.Text), 0, 0, 0)

                        End If

                        MessageBox.Show("Perfil criado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Perfil não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Else
                ' Update path: it needs a code in the box. lUpdate writes the description, then
                ' the profile is re-read with Select_1, and only if a row comes back are its
                ' detail rows replaced the same way as for a new profile.
                If txtCodigo.Text <> String.Empty Then
                    If lUpdate() Then

                        objPermissaoMenu.ID_PERMISSAO = CInt(txtCodigo.Text)

                        Dim dtb = repPermissaoMenu.Select_1(objPermissaoMenu)

                        If dtb.Count > 0 Then

                            For Each objPermissaoMenu In dtb
                                txtCodigo.Text = CInt(IIf(IsDBNull(objPermissaoMenu.ID_PERMISSAO), 0, objPermissaoMenu.ID_PERMISSAO))
                            Next

                            objPermissaoMenuDet.ID_SISTEMA = vintIdSistema
                            objPermissaoMenuDet.ID_PERMISSAO = CInt(txtCodigo.Text)
                            repPermissaoMenuDet.Delete(objPermissaoMenuDet)

                            Call SaveTree(tvPermissoes.Nodes)

                            Call SetaCodigo("permissao_menu", CInt(txtCodigo.Text), 0, 0, 0)

                        End If

                        MessageBox.Show("Perfil atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Perfil não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        Dim qtdusuarios As Integer
        Dim objUsuario As New entidadeUsuario
        Dim repUsuario As New repositorioUsuario

        Dim objPermissaoMenu As New entidadePermissaoMenu
        Dim repPermissaoMenu As New repositorioPermissaoMenu

        Dim objPermissaoMenuDet As New entidadePermissaoMenuDet
        Dim repPermissaoMenuDet As New repositorioPermissaoMenuDet

        Try

            ' A code of "0" skips the whole delete; any other value goes through CInt, so the box
            ' must hold a number.
            If Trim(Me.txtCodigo.Text) <> "0" Then
                objUsuario.PERFIL_MENU = CInt(txtCodigo.Text)
                ' The ID field of the rows returned by SelectCount is read as the number of users
                ' with this PERFIL_MENU. The last row wins, an empty ID counts as 0, and no rows
                ' at all leaves the count at 0.
                Dim dtbusuarios = repUsuario.SelectCount(objUsuario)
                If dtbusuarios.Count > 0 Then
                    For Each objUsuario In dtbusuarios
                        qtdusuarios = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(objUsuario.ID), "0", objUsuario.ID)))
                    Next
                End If
                If qtdusuarios > 0 Then
                    MessageBox.Show("Não é possível excluir o perfil selecionado, pois existe um ou mais usuários vinculados a ele!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' With YesNoCancel, Yes deletes and Cancel exits, while No falls through the
                    ' If chain to the end, so No and Cancel both leave the profile untouched.
                    vResp = MessageBox.Show("Esta operação não possui retorno!" & vbCrLf & vbCrLf &
                                            "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    If vResp = vbYes Then

                        'EXCLUINDO RESTRICOES HABILITADAS
                        objPermissaoMenuDet.ID_SISTEMA = vintIdSistema
                        objPermissaoMenuDet.ID_PERMISSAO = CInt(txtCodigo.Text)
                        ' Detail rows are deleted first through lDelete; if it returns False, the
                        ' profile row stays in place and the failure message is shown.
                        If (lDelete(objPermissaoMenuDet)) Then

                            'EXCLUINDO PERMISSOES
                            objPermissaoMenuDet.ID_PERMISSAO = CInt(txtCodigo.Text)
                            ' The profile row itself is deleted only when this SelectCount on the
                            ' detail table returns at least one row; the success message and
                            ' lClear follow either way.
                            Dim dtbrestricoes = repPermissaoMenuDet.SelectCount(objPermissaoMenuDet)

                            If dtbrestricoes.Count > 0 Then
                                objPermissaoMenu.ID_PERMISSAO = CInt(txtCodigo.Text)
                                repPermissaoMenu.Delete(objPermissaoMenu)
                            End If

                            MessageBox.Show("Perfil excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Call lClear()
                        Else
                            MessageBox.Show("Perfil não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    ElseIf vResp = vbCancel Then
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "EVENTOS DE TECLA"
    Private Sub frmCadastroPermissaoMenu_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try

            ' Form-level shortcuts reuse the toolbar buttons through PerformClick so the same
            ' checks run: Ctrl+N new, Ctrl+S save, Ctrl+E delete, Ctrl+L search and Esc close.
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.N
                        e.SuppressKeyPress = True
                        Call btNovo.PerformClick()
                    Case Keys.S
                        e.SuppressKeyPress = True
                        Call btSalvar.PerformClick()
                    Case Keys.E
                        e.SuppressKeyPress = True
                        Call btExcluir.PerformClick()
                    Case Keys.L
                        e.SuppressKeyPress = True
                        Call btPesquisar.PerformClick()
                End Select
            ElseIf e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                Call btFechar.PerformClick()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "EVENTO FORM CLOSED"
    Private Sub frmCadastroPermissaoMenu_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Re-enables the form that SetaParametros disabled, if one was recorded.
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "ROTINAS PADRONIZADAS"
    Private Sub lNew()

        Try

            ' Marks the next save as an insert; lClear then empties the code box, which sends
            ' btSalvar into its new-profile branch.
            vNew = True

            Call lClear()

            ' A fresh tree built from the menu has every node unticked, since new TreeNodes start
            ' unchecked.
            Call getTreeFromMenu(Me.tvPermissoes, mMenuStrip)

            txtCodigo.Select()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lClose()

        Try

            Call Me.Close()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub lClear()

        Try

            txtCodigo.Text = String.Empty
            txtDescricao.Text = String.Empty
            ' Unticking the two boxes runs their CheckedChanged handlers only if they were ticked;
            ' in that case the tree collapses and every node is unticked, and otherwise the nodes
            ' keep their ticks.
            chkExpandirTudo.Checked = False
            chkSelecionarTodos.Checked = False

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "SETA PARAMETROS LOCALIZADOR GERAL"
    Public Sub SetaParametros(ByRef frmOld As Form)

        Try

            ' Records the calling form and disables it while this one is open; FormClosed enables
            ' it again.
            vfrmOld = frmOld
            vfrmOld.Enabled = False

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "SETAR CÓDIGO"
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer,
                          Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0,
                          Optional ByVal alngId_D As Integer = 0)

        Dim objPermissaoMenu As New entidadePermissaoMenu
        Dim repPermissaoMenu As New repositorioPermissaoMenu

        Dim objPermissaoMenuDet As New entidadePermissaoMenuDet
        Dim repPermissaoMenuDet As New repositorioPermissaoMenuDet

        Try

            ' Only the permission_menu table is handled, compared in upper case so any casing
            ' matches; any other table name does nothing.
            If (astrTabela.ToUpper = "PERMISSAO_MENU") Then

                objPermissaoMenu.ID_PERMISSAO = alngId_A

                Dim dtb = repPermissaoMenu.Select_1(objPermissaoMenu)

                ' The tree is rebuilt from the menu for each returned row, so ticks from a
                ' previously shown profile never carry over.
                If dtb.Count > 0 Then

                    For Each objPermissaoMenu In dtb
                        ' Format pads the ID to five digits, so 7 shows as "00007"; the later CInt
                        ' calls turn it back into 7.
                        txtCodigo.Text = IIf(IsDBNull(Format(objPermissaoMenu.ID_PERMISSAO, "00000")), 0, Format(objPermissaoMenu.ID_PERMISSAO, "00000"))
                        txtDescricao.Text = IIf(IsDBNull(objPermissaoMenu.DESCRICAO), String.Empty, objPermissaoMenu.DESCRICAO)

                        'carrega os ítens do menu
                        Call getTreeFromMenu(Me.tvPermissoes, mMenuStrip)

                        ' From this point on, a save updates this profile instead of inserting a
                        ' new one.
                        vNew = False

                        'retorna as restricoes já cadastradas ao banco
                        objPermissaoMenuDet.ID_SISTEMA = vintIdSistema
                        objPermissaoMenuDet.ID_PERMISSAO = CInt(txtCodigo.Text)
                        Dim dtbrestricoes = repPermissaoMenuDet.Select(objPermissaoMenuDet)

                        ' Every node has its own row, so each tick is applied as saved: both flags
                        ' are off meanwhile, so that AfterCheck does not cascade onto other nodes.
                        If dtbrestricoes.Count > 0 Then
                            Me.bChildTrigger = False
                            Me.bParentTrigger = False
                            ' For each saved row, every node whose upper-cased Name equals NAME
                            ' takes the HABILITADO tick; CBool turns the stored -1 or 0 back into
                            ' True or False. Nodes without a matching row stay unticked.
                            For Each objRestricao As entidadePermissaoMenuDet In dtbrestricoes
                                Call getTree(Me.tvPermissoes.Nodes, objRestricao.NAME, CBool(objRestricao.HABILITADO))
                            Next
                            Me.bParentTrigger = True
                            Me.bChildTrigger = True
                        End If

                    Next

                Else
                    ' For an unknown ID, the fields and the whole tree are cleared, and vNew is
                    ' left as it was.
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtCodigo.Clear()
                    txtDescricao.Clear()
                    tvPermissoes.Nodes.Clear()

                End If

                ' Selects the code text so the next code typed replaces it.
                txtCodigo.SelectAll()

            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "SELECIONAR TODOS"
    ''' <summary>
    ''' Walks the tree depth-first, setting each node and then recursing into its children; an empty
    ''' collection ends that branch.
    ''' </summary>
    Private Sub SelectAllTreeViewNodes(ByVal nodes As TreeNodeCollection, ByVal pSelect As Boolean)
        Try

            For Each node As TreeNode In nodes
                Call SelectAllTreeViewDrillDownNodes(node, pSelect)
                Call SelectAllTreeViewNodes(node.Nodes, pSelect)
            Next

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SelectAllTreeViewDrillDownNodes(ByVal Node As TreeNode, ByVal pSelect As Boolean)
        Try

            Node.Checked = pSelect

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets every descendant of tn to bCheck, depth-first, doing the recursion itself rather than
    ''' relying on AfterCheck.
    ''' </summary>
    Private Sub CheckAllChildren(ByVal tn As TreeNode, ByVal bCheck As Boolean)
        Try

            ' bParentTrigger stays False for the whole walk so no descendant's AfterCheck climbs
            ' back up. Because bChildTrigger is also False around each assignment, the handler
            ' does nothing for these nodes.
            Me.bParentTrigger = False
            For Each n As TreeNode In tn.Nodes
                Me.bChildTrigger = False
                n.Checked = bCheck
                Me.bChildTrigger = True
                Call CheckAllChildren(n, bCheck)
            Next
            Me.bParentTrigger = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies bCheck to each ancestor of tn in turn, up to the root; a node with no parent, or
    ''' Nothing, stops the climb.
    ''' </summary>
    Private Sub CheckMyParent(ByVal tn As TreeNode, ByVal bCheck As Boolean)
        Try

            If tn Is Nothing Then Exit Sub

            If tn.Parent Is Nothing Then Exit Sub

            ' Both gates are closed, so setting the parent fires an AfterCheck that neither pushes
            ' the value down to the parent's other children nor climbs on its own; the recursive
            ' call below does the climbing.
            Me.bChildTrigger = False
            Me.bParentTrigger = False
            tn.Parent.Checked = bCheck
            Call CheckMyParent(tn.Parent, bCheck)
            Me.bParentTrigger = True
            Me.bChildTrigger = True

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "TREEVIEW MENU PRINCIPAL (ITENSMENU)"
    ''' <summary>
    ''' Rebuilds the whole tree from the menu's top-level items: each becomes a root node showing
    ''' the cleaned text, with its Name copied and its submenus added by getChildNodes.
    ''' </summary>
    Private Sub getTreeFromMenu(ByRef pTreeView As TreeView, ByRef pMenuStrip As MenuStrip)
        Dim mTreeNode As Object
        Dim mMenuItem As ToolStripMenuItem

        Try

            ' Clearing the nodes and resetting contTag means the same menu always yields the same
            ' Tag numbers, which SaveNode writes as ID_DETALHE and PARENT_ID.
            pTreeView.Nodes.Clear()
            contTag = 1

            For Each mMenuItem In pMenuStrip.Items
                ' "&" mnemonic markers and "..." are stripped from the text shown. Name keeps the
                ' menu item's Name, which ticks are saved by in upper case and matched by.
                mTreeNode = CType(New TreeNode(Replace(Replace(mMenuItem.Text, "&", ""), "...", "")), TreeNode)
                mTreeNode.Name = mMenuItem.Name
                Call getChildNodes(mMenuItem, mTreeNode)
                ' The root's Tag is taken after getChildNodes has numbered its descendants, so a
                ' root gets a higher number than its children. A menu A with items B and C yields
                ' B=1, C=2 and A=3, and a next root D with item E yields E=4 and D=5.
                mTreeNode.Tag = contTag
                contTag += 1
                pTreeView.Nodes.Add(mTreeNode)
            Next

        Catch ex As Exception

        End Try

    End Sub

    Private Sub getChildNodes(ByVal mi As ToolStripDropDownItem, ByVal tn As TreeNode)
        Dim cild_mi As Object
        Dim cild_tn As Object

        Try

            For Each cild_mi In mi.DropDownItems

                ' Separators become placeholder nodes drawn as a dash line; they keep their Name
                ' and get a Tag, but they are not recursed into.
                If TypeOf (cild_mi) Is ToolStripSeparator Then

                    cild_tn = New TreeNode("–––––––––––––––––––––––––")
                    cild_tn.Name = cild_mi.name
                    cild_tn.Tag = contTag
                    contTag += 1
                    tn.Nodes.Add(cild_tn)

                Else

                    cild_tn = New TreeNode(Replace(Replace(cild_mi.Text, "&", ""), "...", ""))
                    cild_tn.Name = cild_mi.name
                    ' A child's Tag is taken before its own children are numbered, so below the
                    ' root the numbering is parent-first.
                    cild_tn.Tag = contTag
                    contTag += 1
                    tn.Nodes.Add(cild_tn)

                    ' Recurses into the item's own drop-down entries; cild_mi is converted to
                    ' ToolStripDropDownItem for the call.
                    Call getChildNodes(cild_mi, cild_tn)

                End If

            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Visits every node of the tree depth-first and lets getNode apply the tick to each one whose
    ''' name matches, so all matching nodes are set, not only the first.
    ''' </summary>
    Private Sub getTree(ByVal nodes As TreeNodeCollection, ByVal nodeName As String, ByVal nodeVisible As Boolean)
        Try

            For Each node As TreeNode In nodes
                Call getNode(node, nodeName, nodeVisible)
                Call getTree(node.Nodes, nodeName, nodeVisible)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the tick only on a name match; every other node keeps its current state.
    ''' </summary>
    Private Sub getNode(ByVal Node As TreeNode, ByVal nodeName As String, ByVal nodeVisible As Boolean)
        Try

            ' Only the node side is upper-cased: SaveNode stores the names in upper case.
            If Node.Name.ToUpper = nodeName Then
                Node.Checked = nodeVisible
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes one detail row for every node, each parent before its children, by recursing through
    ''' each node's collection.
    ''' </summary>
    Private Sub SaveTree(ByVal nodes As TreeNodeCollection)
        Try

            For Each node As TreeNode In nodes
                Call SaveNode(node, vintIdSistema)
                Call SaveTree(node.Nodes)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one detail row from a node and inserts it. The row carries the system, the profile
    ''' code from txtCodigo, and the node's Tag, Name, Text, parent Tag and tick.
    ''' </summary>
    Private Sub SaveNode(ByVal Node As TreeNode, ByVal pIdSistema As Integer)
        Dim mIdDetalhe As Integer
        Dim mNodeName As String
        Dim mNodeText As String
        Dim mParentId As Integer
        Dim mVisible As Boolean

        Dim objPermissaoMenuDet As New entidadePermissaoMenuDet
        Dim repPermissaoMenuDet As New repositorioPermissaoMenuDet

        Try

            mIdDetalhe = Node.Tag
            ' Upper case, as the main menu (setMenuEnabled) and getNode compare the names.
            mNodeName = Node.Name.ToUpper
            mNodeText = Node.Text
            ' Root nodes get PARENT_ID -1, and any other node gets its parent's Tag: B under A
            ' (B=1, A=3) stores PARENT_ID 3.
            mParentId = -1
            mVisible = Node.Checked

            If Not IsNothing(Node.Parent) Then mParentId = Node.Parent.Tag

            objPermissaoMenuDet.ID_SISTEMA = pIdSistema
            objPermissaoMenuDet.ID_DETALHE = mIdDetalhe
            objPermissaoMenuDet.ID_PERMISSAO = CInt(txtCodigo.Text)
            objPermissaoMenuDet.NAME = mNodeName
            objPermissaoMenuDet.TEXT = mNodeText
            objPermissaoMenuDet.PARENT_ID = mParentId
            ' CInt of a Boolean gives -1 for True and 0 for False; SetaCodigo reads the value back
            ' with CBool.
            objPermissaoMenuDet.HABILITADO = CInt(mVisible)
            ' An Insert failure is swallowed here, so SaveTree goes on to the next node and
            ' btSalvar still reports success.
            repPermissaoMenuDet.Insert(objPermissaoMenuDet)

        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "METODOS DE INSERIR/EDITAR/EXCLUIR"
    ''' <summary>
    ''' Inserts a profile row holding only the trimmed description; True means only that the
    ''' repository call did not throw.
    ''' </summary>
    Private Function lInsert() As Boolean

        Dim objPermissaoMenu As New entidadePermissaoMenu
        Dim repPermissaoMenu As New repositorioPermissaoMenu

        Try

            objPermissaoMenu.DESCRICAO = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text.Trim()), String.Empty, txtDescricao.Text.Trim())))
            repPermissaoMenu.Insert(objPermissaoMenu)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the trimmed description to the profile whose ID is in the code box. An empty code box
    ''' sends ID 0, and False means the repository call threw.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objPermissaoMenu As New entidadePermissaoMenu
        Dim repPermissaoMenu As New repositorioPermissaoMenu

        Try

            objPermissaoMenu.DESCRICAO = Convert.ToString(Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text.Trim()), String.Empty, txtDescricao.Text.Trim())))
            objPermissaoMenu.ID_PERMISSAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtCodigo.Text), "0", txtCodigo.Text)))
            repPermissaoMenu.Update(objPermissaoMenu)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes the detail rows matching the given entity, which btExcluir fills with the system and
    ''' profile ID, and turns any exception into False.
    ''' </summary>
    Private Function lDelete(ByRef objPermissaoMenuDet As entidadePermissaoMenuDet) As Boolean
        Dim repPermissaoMenuDet As New repositorioPermissaoMenuDet

        Try

            repPermissaoMenuDet.Delete(objPermissaoMenuDet)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

End Class
