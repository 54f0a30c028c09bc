' Lets the user search either consumer units (group "U") or consumer/member records (any other
' group) by one chosen criterion, lists the matches in lvwLocalizaUnidades and hands the chosen
' row back to the form that opened this one. The caller must first run SetaLocalizaUnidade, which
' stores the mode in vstrGrupo and vstrTpGr, fills the combos and disables the caller. A search
' runs lClear, then lAtualizaList, which builds a filter entity and loads rows through
' CarregarGrid, PrepararListView and AddListItem. Picking a row runs lEdit and
' PreencherValoresList to fill the vl* fields, which cmdVoltar_Click passes to the caller's
' SetaCodigo before closing.
Imports dalmera.ENTIDADE

Partial Friend Class frmLocalizaUnidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives each new row through the ByRef parameter of AddListItem, so after a load it refers
    ''' to the last row added. It is only written by the loading code and is not read for any other
    ''' purpose in this form.
    ''' </summary>
    Private mItem As ListViewItem 'ListView Item

    ''' <summary>
    ''' Key of the row being read back. lEdit sets it, then PreencherValoresList sets it again and
    ''' compares it with each row's Name, which AddListItem filled with the record's ID or CONSREG
    ''' text.
    ''' </summary>
    Private vCodigo As String 'Auxilia a Edição do ListView
    ''' <summary>
    ''' Search mode chosen by SetaLocalizaUnidade. "U" selects consumer units and
    ''' entidadeUCFaturamento; any other value selects entidadeConsum. Almost every branch in the
    ''' form (combo captions, visible inputs, column headers, filter fields, returned values) tests
    ''' this value.
    ''' </summary>
    Private vstrGrupo As String

    ''' <summary>
    ''' Optional tariff group from SetaLocalizaUnidade. "A" or "B" is copied into the filter's
    ''' GRUPO, and for criterion 4 "A" puts the text in ELETR while any other value puts it in NUM.
    ''' The default empty string searches without a group.
    ''' </summary>
    Private vstrTpGr As String
    ''' <summary>
    ''' Index of the last opbOrdena button that was checked, reused by chkOrdem_CheckStateChanged to
    ''' re-sort. As a Short field it starts at 0, so the first button's column is used until another
    ''' button is picked.
    ''' </summary>
    Private vintOrdena As Short
    ''' <summary>
    ''' Code returned to the caller: the chosen row's text (ID for "U", CONSREG otherwise),
    ''' converted to Integer, or 0 when that text is empty.
    ''' </summary>
    Private vllngCodigo As Integer

    ''' <summary>
    ''' These four values go to the caller's SetaCodigo. For "U" rows they come from the Zona,
    ''' Livro, Conta and Grupo columns; in the other mode they are set to empty strings.
    ''' </summary>
    Private vlstrZona As String
    Private vlstrLivro As String
    Private vlstrConta As String
    Private vlstrGrupo As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The load handler does no work. Everything the form needs is set up by SetaLocalizaUnidade,
    ''' and the columns are only built when a search loads rows.
    ''' </summary>
    Private Sub frmLocalizaUnidade_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: lvwLocalizaUnidades_ColumnClick(index As Integer)                 **
    '*******************************************************************************
    '** Objetivo: Ordena o ListView para Crescente/Decrescente                    **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub lvwLocalizaUnidades_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwLocalizaUnidades.ColumnClick

        ' The clicked column's index is used directly as the sort column. The header lookup
        ' happens before the Try, so an exception there is not reported by this handler's message
        ' box.
        Dim index As Integer = eventArgs.Column
        Dim Item As ColumnHeader
        Item = lvwLocalizaUnidades.Columns.Item(index)

        Try
            ' Only the column index is passed to the comparer here, so a header click does not
            ' consult chkOrdem; the sort order is whatever ListViewItemComparer uses by default,
            ' unlike ListViewColumn, which passes the order explicitly.
            lvwLocalizaUnidades.ListViewItemSorter = New ListViewItemComparer(index)
            lvwLocalizaUnidades.Sort()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: lvwLocalizaUnidades_DoubleClick()                                 **
    '*******************************************************************************
    '** Objetivo: Inicializa edição                                               **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub lvwLocalizaUnidades_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwLocalizaUnidades.DoubleClick

        Try
            ' An empty list is ignored. Otherwise the focused row is read into the vl* fields, and
            ' cmdVoltar_Click then reads it again, returns the values to the caller and closes the
            ' form.
            If lvwLocalizaUnidades.Items.Count > 0 Then
                lEdit(CStr(lvwLocalizaUnidades.FocusedItem.Name.Trim))
                Call cmdVoltar_Click(cmdVoltar, New System.EventArgs())
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: chkOrdem_Click()                                                  **
    '*******************************************************************************
    '** Objetivo: Alterna entre crescente e decrescente                           **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub chkOrdem_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOrdem.CheckStateChanged

        Try
            ' Toggling the ascending/descending box re-runs the handler for the current sort
            ' button, so the list is re-sorted at once with the new order. If that button is not
            ' checked, nothing is re-sorted.
            If opbOrdena(vintOrdena).Checked Then
                Call opbOrdena_CheckedChanged(opbOrdena(vintOrdena), New System.EventArgs())
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: opbOrdena_Click(index As Integer)                                 **
    '*******************************************************************************
    '** Objetivo: Seleciona a coluna de ordenação, considerando também Ordem      **
    '** Numérica da UC/Medidor/Assinante                                          **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub opbOrdena_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbOrdena.CheckedChanged

        Try
            ' CheckedChanged fires both for the button being cleared and for the one being
            ' checked. This guard lets only the newly checked button trigger a sort. The Checked
            ' property is read late-bound from the sender object.
            If eventSender.Checked Then
                ' GetIndex turns the sender into its position in the opbOrdena control array.
                ' PrepararListView captions button i to match column i (for i from 0 to 20), so
                ' this index doubles as the ListView column to sort on.
                Dim Index As Short = opbOrdena.GetIndex(eventSender)
                ' ** Ordem Numérica da UC
                vintOrdena = Index
                Call ListViewColumn(vintOrdena)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: txtBusca_LostFocus()                                              **
    '*******************************************************************************
    '** Objetivo: Verifica conteúdo digitado pelo Usuário e respectiva Validade   **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub txtBusca_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBusca.Leave

        Try

            ' Leaving the search box with any non-blank text runs the search automatically and
            ' moves focus to the results. Text that is only spaces trims to length 0 and does not
            ' start a search.
            If Len(Trim(txtBusca.Text)) > 0 Then
                Call cmdLocalizar_Click(cmdLocalizar, New System.EventArgs())
                lvwLocalizaUnidades.Focus()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: txtZona_GotFocus()                                                **
    '*******************************************************************************
    '** Objetivo: Seleciona conteúdo digitado pelo Usuário                        **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter

        Try
            ' Selects the whole content on entry, so typing replaces the previous zone instead of
            ' appending to it. The Livro and Conta boxes below do the same.
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: txtZona_LostFocus()                                               **
    '*******************************************************************************
    '** Objetivo: Coloca ZEROS à esquerda no conteúdo digitado pelo Usuário       **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave

        Try
            With txtZona
                ' Empty text becomes "0". The text is parsed as an integer and padded to three
                ' digits: "7" becomes "007" and empty becomes "000". A value longer than three
                ' digits, such as "1234", is kept whole. Text that is not an integer makes
                ' Convert.ToInt64 throw, which shows the error box and leaves the text as typed.
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000")
                .Refresh()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: txtLivro_GotFocus()                                               **
    '*******************************************************************************
    '** Objetivo: Seleciona conteúdo digitado pelo Usuário                        **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter

        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: txtLivro_LostFocus()                                              **
    '*******************************************************************************
    '** Objetivo: Coloca ZEROS à esquerda no conteúdo digitado pelo Usuário       **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave

        Try
            With txtLivro
                ' Same padding as the zone but to two digits: "3" becomes "03" and empty becomes
                ' "00".
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "00")
                .Refresh()
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: txtConta_GotFocus()                                               **
    '*******************************************************************************
    '** Objetivo: Seleciona conteúdo digitado pelo Usuário                        **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter

        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: txtConta_LostFocus()                                              **
    '*******************************************************************************
    '** Objetivo: Coloca ZEROS à esquerda no conteúdo digitado pelo Usuário       **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave

        Try
            With txtConta
                ' Pads to six digits: "42" becomes "000042" and empty becomes "000000".
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000000")
                .Refresh()
            End With

            ' Conta is the last of the three fields, so leaving it starts the search even when it
            ' was left blank. If the padding above throws, the Catch is reached first and no
            ' search runs.
            Call cmdLocalizar_Click(cmdLocalizar, New System.EventArgs())
            lvwLocalizaUnidades.Focus()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: cmbOpcoes_Click()                                                 **
    '*******************************************************************************
    '** Objetivo: Seleciona conteúdo digitado pelo Usuário                        **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub cmbOpcoes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOpcoes.SelectedIndexChanged

        ' Slots 1 to 4 (slot 0 is not used) switch on, in order, the Zona/Livro/Conta boxes,
        ' txtBusca, the DTPAux date picker and the bank combo. Each branch turns on exactly one
        ' group and hides the rest.
        Dim Condicao(4) As Boolean

        Try
            ' Index 0 is the "Selecione" placeholder. It hides every input, which is handled in
            ' the Else branch at the end.
            If cmbOpcoes.SelectedIndex <> 0 Then ' ** cmbOpcoes.ListIndex
                lblModoPesquisa.Visible = True

                With cmbOpcoes
                    Select Case cmbOpcoes.SelectedIndex ' ** cmbOpcoes.ListIndex
                        ' Criterion 1 in "U" mode searches by zone, book and account, so the three
                        ' boxes are shown. In the other mode it is a code typed in txtBusca.
                        Case 1 ' ** Número da UC Ou Número da UC e Medidor
                            Condicao(1) = CBool(IIf(vstrGrupo = "U", True, False))
                            Condicao(2) = CBool(IIf(vstrGrupo = "U", False, True))
                            Condicao(3) = False
                            Condicao(4) = False

                        ' Criterion 4 is the meter number typed in txtBusca in "U" mode, and the
                        ' birth date picked in DTPAux in the other mode.
                        Case 4 ' ** Tipo de Medidor Eletromecânico ou Número Medidor
                            Condicao(1) = False
                            Condicao(2) = CBool(IIf(vstrGrupo = "U", True, False))
                            Condicao(3) = CBool(IIf(vstrGrupo = "U", False, True))
                            Condicao(4) = False

                        ' Criterion 18 is a bank chosen from cmbBanco in "U" mode, and the
                        ' telephone typed in txtBusca in the other mode.
                        Case 18 ' ** Código do Banco (018)
                            Condicao(1) = False
                            Condicao(2) = CBool(IIf(vstrGrupo = "U", False, True))
                            Condicao(3) = False
                            Condicao(4) = CBool(IIf(vstrGrupo = "U", True, False))

                        ' Every other criterion uses the free-text box. This includes 20 and 21,
                        ' which the second Select below hides again in "U" mode.
                        Case Else
                            Condicao(1) = False
                            Condicao(2) = True
                            Condicao(3) = False
                            Condicao(4) = False
                    End Select

                    txtZona.Enabled = Condicao(1)
                    txtLivro.Enabled = Condicao(1)
                    txtConta.Enabled = Condicao(1)

                    txtZona.Visible = Condicao(1)
                    txtLivro.Visible = Condicao(1)
                    txtConta.Visible = Condicao(1)

                    txtBusca.Enabled = Condicao(2)
                    txtBusca.Visible = Condicao(2)

                    DTPAux.Enabled = Condicao(3)
                    DTPAux.Visible = Condicao(3)

                    cmbBanco.Enabled = Condicao(4)
                    cmbBanco.Visible = Condicao(4)

                    ' Builds the caption by dropping the first five characters of the option text,
                    ' for example "03 - Nome" becomes "Nome:". Every option after "Selecione"
                    ' starts with a two-digit number and " - ", so the cut always lands after that
                    ' prefix.
                    lblModoPesquisa.Text = .SelectedItem.Substring(5) & ":"
                    lblModoPesquisa.Refresh()

                    ' Moves focus to whichever input the first Select made visible, so the user
                    ' can type straight away.
                    Select Case cmbOpcoes.SelectedIndex ' ** cmbOpcoes.ListIndex
                        Case 1
                            If vstrGrupo = "U" Then
                                txtZona.Focus()
                            Else
                                txtBusca.Focus()
                            End If

                        Case 4
                            If vstrGrupo = "U" Then
                                txtBusca.Focus()
                            Else
                                DTPAux.Focus()
                            End If

                        Case 18
                            If vstrGrupo = "U" Then
                                cmbBanco.Focus()
                            Else
                                txtBusca.Focus()
                            End If

                        ' In "U" mode criterion 20 (Microgerador) needs no typed value, so the box
                        ' is cleared and hidden along with its caption. In the other mode 20 is
                        ' Fax and uses the text box.
                        Case 20
                            If vstrGrupo = "U" Then
                                txtBusca.Text = String.Empty
                                txtBusca.Visible = False
                                lblModoPesquisa.Visible = False
                            Else
                                txtBusca.Focus()
                            End If

                        ' Criterion 21 only exists in "U" mode. Like 20 it filters on a fixed
                        ' flag, so there is nothing to type.
                        Case 21
                            txtBusca.Text = String.Empty
                            txtBusca.Visible = False
                            lblModoPesquisa.Visible = False

                        Case Else
                            txtBusca.Focus()
                    End Select
                End With

            Else
                ' With the placeholder selected, every input is disabled and hidden, so no
                ' criterion can be entered.
                lblModoPesquisa.Visible = False

                Condicao(1) = False
                Condicao(2) = False
                Condicao(3) = False
                Condicao(4) = False

                txtZona.Enabled = Condicao(1)
                txtLivro.Enabled = Condicao(1)
                txtConta.Enabled = Condicao(1)

                txtZona.Visible = Condicao(1)
                txtLivro.Visible = Condicao(1)
                txtConta.Visible = Condicao(1)

                txtBusca.Enabled = Condicao(2)
                txtBusca.Visible = Condicao(2)

                DTPAux.Enabled = Condicao(3)
                DTPAux.Visible = Condicao(3)

                cmbBanco.Enabled = Condicao(4)
                cmbBanco.Visible = Condicao(4)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: cmdCancelar_Click()                                               **
    '*******************************************************************************
    '** Objetivo: Sai sem localizar                                               **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click

        ' Closes without returning a value. The caller is only re-enabled by
        ' frmLocalizaUnidade_FormClosed, and SetaCodigo is not called.
        Try
            Call lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: cmdVoltar_Click()                                                 **
    '*******************************************************************************
    '** Objetivo: Devolve a unidade selecionada à tela que chamou (SetaCodigo)    **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub cmdVoltar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVoltar.Click

        Try
            ' With no focused row the handler returns before closing, so the form stays open and
            ' the caller stays disabled.
            If lvwLocalizaUnidades.FocusedItem Is Nothing Then Exit Sub
            ' Reads the focused row into vllngCodigo and the vl* strings before they are passed
            ' on. The DoubleClick path has already done this once; repeating it is harmless
            ' because the same row is read.
            lEdit(CStr(lvwLocalizaUnidades.FocusedItem.Name.Trim))

            ' The caller is re-enabled and given the values before this form closes. FormClosed
            ' then sets Enabled to True again, and BringToFront returns the caller to the top once
            ' this window is gone.
            vfrmOld.Enabled = True
            vfrmOld.SetaCodigo(vllngCodigo, vlstrZona, vlstrLivro, vlstrConta, vlstrGrupo)
            Call lClose()
            vfrmOld.BringToFront()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs a search: lClear blanks the inputs that do not belong to the current criterion, then
    ''' lAtualizaList queries and fills the list. Triggered by the button and also by leaving
    ''' txtBusca or txtConta.
    ''' </summary>
    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            Call lClear()
            Call lAtualizaList()

            ' lAtualizaList empties the list whenever it fails, so an error while building the
            ' filter also ends in the "no results" message rather than an error box.
            If lvwLocalizaUnidades.Items.Count > 0 Then
                cmdVoltar.Enabled = True
                cmdCancelar.Enabled = True
                cmdLocalizar.Enabled = True
            Else
                MessageBox.Show("Não existem resultados para a sua busca." & vbCrLf & vbCrLf & "Tente outro critério de consulta!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: Form_Unload(Cancel As Integer, UnloadMode As Integer)             **
    '*******************************************************************************
    '** Objetivo: Desabilita o formulário atual                                   **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub frmLocalizaUnidade_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try

            ' vfrmOld is only set by SetaLocalizaUnidade. If the form closes without that call,
            ' the check skips re-enabling.
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '*******************************************************************************
    '** Função: Form_KeyPress(KeyAscii As Integer)                                **
    '*******************************************************************************
    '** Objetivo: Emula TAB com ENTER e ESC com CANCELAR                          **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub frmLocalizaUnidade_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' The typed character is turned into its character code so ENTER (13) and ESC (27) can be
        ' compared as numbers.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            If KeyAscii = 13 Then          'ENTER
                ' TabEnter receives the code and the event arguments. If it sets the code to 0,
                ' the lines below write the character back and mark the key as handled, which
                ' stops it from reaching the control.
                Call TabEnter(KeyAscii, eventArgs)

            ElseIf KeyAscii = 27 Then      'ESC
                ' ESC behaves like the Cancel button: the form closes without returning a row.
                Call cmdCancelar_Click(cmdCancelar, New System.EventArgs())
            End If

            ' Writes the possibly changed code back, so any change made by TabEnter reaches the
            ' control that has focus.
            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the search filter. In "U" mode it fills an entidadeUCFaturamento, otherwise an
    ''' entidadeConsum. First every filter field is blanked, then only the field for the selected
    ''' criterion is filled. Empty input leaves that field blank, because each Else branch assigns
    ''' the same empty value set during the reset.
    ''' </summary>
    Private Sub lAtualizaList()

        Dim objUCFaturamento As New entidadeUCFaturamento
        Dim objEntidade As New entidadeConsum

        Try

            If vstrGrupo = "U" Then

                ' Reset block for the unit filter. CLAS and MICRO_GERACAO are not listed here, so
                ' outside criteria 19 to 21 they keep whatever value a new entidadeUCFaturamento
                ' starts with.
                With objUCFaturamento
                    .ZONA = String.Empty
                    .LIVRO = String.Empty
                    .CONTA = String.Empty
                    .UNID_ID = 0
                    .NOME = String.Empty
                    .ELETR = String.Empty
                    .NUM = String.Empty
                    .CPF_CNPJ = String.Empty
                    .RG = String.Empty
                    .INSC = String.Empty
                    .DIS_ENTREGA = String.Empty
                    .END = String.Empty
                    .BAIRRO = String.Empty
                    .NUMERO = String.Empty
                    .COMPLEMENT = String.Empty
                    .CIDADE = String.Empty
                    .DISTRITO = String.Empty
                    .UF = String.Empty
                    .CEP = String.Empty
                    .QUADRA = String.Empty
                    .BANCO = String.Empty
                End With

                ' Takes the values after txtZona_Leave, txtLivro_Leave and txtConta_Leave have
                ' padded them. Once a box has been left it holds at least "000", "00" or "000000"
                ' rather than empty.
                If cmbOpcoes.SelectedIndex = 1 Then ' ** Índice 1 (Zona, Livro e Conta)

                    If txtZona.Text <> String.Empty Then
                        objUCFaturamento.ZONA = txtZona.Text
                    Else
                        objUCFaturamento.ZONA = String.Empty
                    End If

                    If txtLivro.Text <> String.Empty Then
                        objUCFaturamento.LIVRO = txtLivro.Text
                    Else
                        objUCFaturamento.LIVRO = String.Empty
                    End If

                    If txtConta.Text <> String.Empty Then
                        objUCFaturamento.CONTA = txtConta.Text
                    Else
                        objUCFaturamento.CONTA = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 2 Then   ' ** Índice 2 (Código do Sócio)

                    If txtBusca.Text <> String.Empty Then
                        ' A non-numeric code makes Convert.ToInt32 throw, so CarregarGrid is
                        ' skipped; the Catch at the end of this method empties the grid and the
                        ' caller shows the no-results message.
                        objUCFaturamento.UNID_ID = Convert.ToInt32(txtBusca.Text)
                    Else
                        objUCFaturamento.UNID_ID = 0
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 3 Then   ' ** Índice 3 (Nome)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.NOME = txtBusca.Text
                    Else
                        objUCFaturamento.NOME = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 4 Then   ' ** Índice 4 (Tipo Medidor Eletromecânico ou Número Medidor)

                    ' The meter criterion writes into ELETR only when vstrTpGr is "A". For "B",
                    ' and for an empty or any other value, it writes into NUM.
                    If txtBusca.Text <> String.Empty Then
                        If vstrTpGr = "A" Then
                            objUCFaturamento.ELETR = txtBusca.Text
                        ElseIf vstrTpGr = "B" Then
                            objUCFaturamento.NUM = txtBusca.Text
                        Else
                            objUCFaturamento.NUM = txtBusca.Text
                        End If

                    Else

                        If vstrTpGr = "A" Then
                            objUCFaturamento.ELETR = String.Empty
                        ElseIf vstrTpGr = "B" Then
                            objUCFaturamento.NUM = String.Empty
                        Else
                            objUCFaturamento.NUM = String.Empty
                        End If

                    End If

                ElseIf cmbOpcoes.SelectedIndex = 5 Then   ' ** Índice 5 (CPF/CNPJ)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.CPF_CNPJ = txtBusca.Text
                    Else
                        objUCFaturamento.CPF_CNPJ = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 6 Then   ' ** Índice 6 (RG)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.RG = txtBusca.Text
                    Else
                        objUCFaturamento.RG = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 7 Then   ' ** Índice 7 (Insc)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.INSC = txtBusca.Text
                    Else
                        objUCFaturamento.INSC = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 8 Then   ' ** Índice 8 (Distribuição/Entrega)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.DIS_ENTREGA = txtBusca.Text
                    Else
                        objUCFaturamento.DIS_ENTREGA = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 9 Then   ' ** Índice 9 (Endereço)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.END = txtBusca.Text
                    Else
                        objUCFaturamento.END = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 10 Then   ' ** Índice 10 (Bairro)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.BAIRRO = txtBusca.Text
                    Else
                        objUCFaturamento.BAIRRO = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 11 Then   ' ** Índice 11 (Número nome logradouro)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.NUMERO = txtBusca.Text
                    Else
                        objUCFaturamento.NUMERO = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 12 Then   ' ** Índice 12 (Complemento)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.COMPLEMENT = txtBusca.Text
                    Else
                        objUCFaturamento.COMPLEMENT = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 13 Then   ' ** Índice 13 (Cidade)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.CIDADE = txtBusca.Text
                    Else
                        objUCFaturamento.CIDADE = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 14 Then   ' ** Índice 14 (Distrito)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.DISTRITO = txtBusca.Text
                    Else
                        objUCFaturamento.DISTRITO = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 15 Then   ' ** Índice 15 (UF)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.UF = txtBusca.Text
                    Else
                        objUCFaturamento.UF = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 16 Then   ' ** Índice 16 (CEP)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.CEP = txtBusca.Text
                    Else
                        objUCFaturamento.CEP = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 17 Then   ' ** Índice 17 (Quadra)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.QUADRA = txtBusca.Text
                    Else
                        objUCFaturamento.QUADRA = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 18 Then   ' ** Índice 18 (Código do Banco)

                    ' SelectedValue is compared and formatted late-bound. A bank value of 1
                    ' becomes "001". A value of 0, which SetaLocalizaUnidade and lClear select,
                    ' means no bank was chosen and leaves BANCO blank.
                    If cmbBanco.SelectedValue <> 0 Then
                        objUCFaturamento.BANCO = Format(cmbBanco.SelectedValue, "000")
                    Else
                        objUCFaturamento.BANCO = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 19 Then   ' ** Índice 19 (Classe)

                    If txtBusca.Text <> String.Empty Then
                        objUCFaturamento.CLAS = txtBusca.Text
                    Else
                        objUCFaturamento.CLAS = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 20 Then   ' ** Índice 20 (Microgerador)
                    ' Criteria 20 and 21 take no typed value. Each sets a fixed code in
                    ' MICRO_GERACAO: 1 for 20 and 2 for 21.
                    objUCFaturamento.MICRO_GERACAO = 1
                ElseIf cmbOpcoes.SelectedIndex = 21 Then
                    objUCFaturamento.MICRO_GERACAO = 2

                End If

            Else

                ' Reset block for the consumer filter. DT_NASCTO is parsed from "01/01/0001";
                ' because day and month are both 01, the result is the same date whether the
                ' culture reads day first or month first.
                objEntidade.MATRICULA = 0
                objEntidade.CONSREG = 0
                objEntidade.NOME = String.Empty
                objEntidade.DT_NASCTO = Convert.ToDateTime("01/01/0001")
                objEntidade.CGC = String.Empty
                objEntidade.RG = String.Empty
                objEntidade.INSC = String.Empty
                objEntidade.CTPS = String.Empty
                objEntidade.END = String.Empty
                objEntidade.BAIRRO = String.Empty
                objEntidade.NUMERO = String.Empty
                objEntidade.COMPLEMENT = String.Empty
                objEntidade.CIDADE = String.Empty
                objEntidade.DISTRITO = String.Empty
                objEntidade.UF = String.Empty
                objEntidade.CEP = String.Empty
                objEntidade.QUADRA = String.Empty
                objEntidade.TELEFONE = String.Empty
                objEntidade.CEL = String.Empty
                objEntidade.FAX = String.Empty

                If cmbOpcoes.SelectedIndex = 1 Then   'Índice 1 (Código do Sócio)

                    If txtBusca.Text <> String.Empty Then
                        ' As with the "U" code search, non-numeric text throws here and the grid
                        ' is emptied.
                        objEntidade.MATRICULA = Convert.ToInt32(txtBusca.Text)
                    Else
                        objEntidade.MATRICULA = 0
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 2 Then   'Índice 2 (Número do Registro)

                    If txtBusca.Text <> String.Empty Then
                        ' Like MATRICULA above, CONSREG is parsed as an integer, so text that is
                        ' not a number throws and the grid is emptied.
                        objEntidade.CONSREG = Convert.ToInt32(txtBusca.Text)
                    Else
                        objEntidade.CONSREG = 0
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 3 Then   'Índice 3 (Nome)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.NOME = txtBusca.Text
                    Else
                        objEntidade.NOME = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 4 Then   'Índice 4 (Data Nascimento)

                    ' The date counts as unset only when the picker's short-date text equals
                    ' "01/01/0001" exactly. The comparison is textual and uses the current
                    ' culture's short-date pattern.
                    If DTPAux.Value.ToShortDateString <> "01/01/0001" Then
                        objEntidade.DT_NASCTO = Convert.ToDateTime(DTPAux.Value)
                    Else
                        objEntidade.DT_NASCTO = Convert.ToDateTime("01/01/0001")
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 5 Then   'Índice 5 (CPF/CNPJ)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.CGC = txtBusca.Text
                    Else
                        objEntidade.CGC = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 6 Then   'Índice 6 (Registro Geral)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.RG = txtBusca.Text
                    Else
                        objEntidade.RG = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 7 Then   'Índice 7 (Inscrição Estadual)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.INSC = txtBusca.Text
                    Else
                        objEntidade.INSC = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 8 Then   'Índice 8 (CTPS)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.CTPS = txtBusca.Text
                    Else
                        objEntidade.CTPS = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 9 Then   'Índice 9 (Endereço)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.END = txtBusca.Text
                    Else
                        objEntidade.END = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 10 Then   ' Índice 10 (Bairro)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.BAIRRO = txtBusca.Text
                    Else
                        objEntidade.BAIRRO = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 11 Then   'Índice 11 (Número)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.NUMERO = txtBusca.Text
                    Else
                        objEntidade.NUMERO = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 12 Then  ' Índice 12 (Complemento)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.COMPLEMENT = txtBusca.Text
                    Else
                        objEntidade.COMPLEMENT = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 13 Then   'Índice 13 (Cidade)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.CIDADE = txtBusca.Text
                    Else
                        objEntidade.CIDADE = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 14 Then   'Índice 14 (Distrito)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.DISTRITO = txtBusca.Text
                    Else
                        objEntidade.DISTRITO = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 15 Then   'Índice 15 (U.F.)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.UF = txtBusca.Text
                    Else
                        objEntidade.UF = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 16 Then   'Índice 16 (C.E.P.)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.CEP = txtBusca.Text
                    Else
                        objEntidade.CEP = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 17 Then   'Índice 17 (Quadra)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.QUADRA = txtBusca.Text
                    Else
                        objEntidade.QUADRA = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 18 Then   'Índice 18 (Telefone)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.TELEFONE = txtBusca.Text
                    Else
                        objEntidade.TELEFONE = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 19 Then   'Índice 19 (Celular)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.CEL = txtBusca.Text
                    Else
                        objEntidade.CEL = String.Empty
                    End If

                ElseIf cmbOpcoes.SelectedIndex = 20 Then   'Índice 20 (Fax)

                    If txtBusca.Text <> String.Empty Then
                        objEntidade.FAX = txtBusca.Text
                    Else
                        objEntidade.FAX = String.Empty
                    End If
                End If

            End If

            ' Reads the "pesquisa.zona.999" setting on every search. It only affects "U" mode: "N"
            ' sets AGRUPA_ZONA to "999", and any other value, including a missing one, sets it to
            ' empty.
            gstrPesquisaZona999 = GetConfig("pesquisa.zona.999", Nothing, Nothing, "")

            If gstrPesquisaZona999 = "N" Then
                If vstrGrupo = "U" Then
                    objUCFaturamento.AGRUPA_ZONA = "999"
                End If
            Else
                If vstrGrupo = "U" Then
                    objUCFaturamento.AGRUPA_ZONA = ""
                End If
            End If
            ' In "U" mode with vstrTpGr "A" or "B", the filter also carries GRUPO. Without a
            ' group, GRUPO keeps the entity's initial value. All three branches call the same unit
            ' overload of CarregarGrid.
            Select Case vstrGrupo
                Case "U"
                    If vstrTpGr = "A" Then
                        objUCFaturamento.GRUPO = vstrTpGr
                        Call CarregarGrid(objUCFaturamento)

                    ElseIf vstrTpGr = "B" Then
                        objUCFaturamento.GRUPO = vstrTpGr
                        Call CarregarGrid(objUCFaturamento)

                    Else
                        Call CarregarGrid(objUCFaturamento)
                    End If

                Case Else
                    Call CarregarGrid(objEntidade)
            End Select

            ' Count is used directly as a condition: any non-zero number counts as True. The first
            ' row is selected, focused and scrolled into view, so Enter or the Voltar button act
            ' on it without a click.
            If lvwLocalizaUnidades.Items.Count Then
                lvwLocalizaUnidades.Focus()
                lvwLocalizaUnidades.Items(0).Selected = True
                lvwLocalizaUnidades.FocusedItem = lvwLocalizaUnidades.Items(0)
                lvwLocalizaUnidades.Items(0).EnsureVisible()
            End If


        Catch ex As Exception
            ' CarregarGrid catches its own exceptions, so only failures raised in this method
            ' reach this point. Clearing the list makes cmdLocalizar_Click show its "no results"
            ' message.
            lvwLocalizaUnidades.Items.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the columns for each load. Their order must match, one for one, the subitem order
    ''' in both AddListItem overloads, because PreencherValoresList reads values by position. Column
    ''' 0 is the code, columns 1 to 4 and 17 to 21 depend on the mode, and column 5 depends on the
    ''' criterion. "U" mode adds five flag columns, 22 to 26.
    ''' </summary>
    Public Sub PrepararListView()

        Try
            lvwLocalizaUnidades.Items.Clear()
            lvwLocalizaUnidades.Columns.Clear()

            ' Each Add uses an empty key, a caption and a width of 100 pixels (50 for the code).
            ' The matching opbOrdena button gets the same caption, so button i always names the
            ' column it sorts.
            lvwLocalizaUnidades.Columns.Add(String.Empty, "Código", 50)
            opbOrdena(0).Text = "Código"

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Zona", "Cod.Sócio")), 100)
            opbOrdena(1).Text = CStr(IIf(vstrGrupo = "U", "Zona", "Cod.Sócio"))

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Livro", "Dt.Nascto")), 100)
            opbOrdena(2).Text = CStr(IIf(vstrGrupo = "U", "Livro", "Dt.Nascto"))

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Conta", "Telefone")), 100)
            opbOrdena(3).Text = CStr(IIf(vstrGrupo = "U", "Conta", "Telefone"))

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Rota", "Celular")), 100)
            opbOrdena(4).Text = CStr(IIf(vstrGrupo = "U", "Rota", "Celular"))

            ' ------------------------------
            ' ** Índice 5 (CPF/CNPJ) (Código antigo era 2)
            ' ------------------------------

            Select Case cmbOpcoes.SelectedIndex
                ' Column 5 follows the search criterion: 5, 6 and 7 show CPF/CNPJ, RG or state
                ' registration so the matched value is visible. Any other criterion shows the
                ' meter in "U" mode or CPF/CGC in the other mode. AddListItem makes the same
                ' choice.
                Case 5
                    lvwLocalizaUnidades.Columns.Add(String.Empty, "CPF/CGC", 100)
                    opbOrdena(5).Text = "CPF/CGC"

                Case 6
                    lvwLocalizaUnidades.Columns.Add(String.Empty, "RG", 100)
                    opbOrdena(5).Text = "RG"

                Case 7
                    lvwLocalizaUnidades.Columns.Add(String.Empty, "Insc.Estadual", 100)
                    opbOrdena(5).Text = "Insc.Estadual"

                Case Else
                    lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Medidor", "CPF/CGC")), 100)
                    opbOrdena(5).Text = CStr(IIf(vstrGrupo = "U", "Medidor", "CPF/CGC"))
            End Select

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Nome", 100)
            opbOrdena(6).Text = "Nome"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Logradouro", 100)
            opbOrdena(7).Text = "Logradouro"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Número", 100)
            opbOrdena(8).Text = "Número"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Complemento", 100)
            opbOrdena(9).Text = "Complemento"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Bairro", 100)
            opbOrdena(10).Text = "Bairro"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Cidade", 100)
            opbOrdena(11).Text = "Cidade"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Distrito", 100)
            opbOrdena(12).Text = "Distrito"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "U.F.", 100)
            opbOrdena(13).Text = "U.F."

            lvwLocalizaUnidades.Columns.Add(String.Empty, "C.E.P.", 100)
            opbOrdena(14).Text = "C.E.P."

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Quadra", 100)
            opbOrdena(15).Text = "Quadra"

            lvwLocalizaUnidades.Columns.Add(String.Empty, "Lote", 100)
            opbOrdena(16).Text = "Lote"

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Banco", "Pai")), 100)
            opbOrdena(17).Text = CStr(IIf(vstrGrupo = "U", "Banco", "Pai"))

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Agenc", "Mae")), 100)
            opbOrdena(18).Text = CStr(IIf(vstrGrupo = "U", "Agenc", "Mae"))

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "C/Corr.", "Tel.Contato")), 100)
            opbOrdena(19).Text = CStr(IIf(vstrGrupo = "U", "C/Corr.", "Tel.Contato"))

            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Sit.", "Nome Contato")), 100)
            opbOrdena(20).Text = CStr(IIf(vstrGrupo = "U", "Sit.", "Nome Contato"))

            ' Column 21 (Grupo in "U" mode) has no sort button. PreencherValoresList reads the
            ' unit's group back from this position.
            lvwLocalizaUnidades.Columns.Add(String.Empty, CStr(IIf(vstrGrupo = "U", "Grupo", "Fax")), 100)


            If vstrGrupo = "U" Then

                ' These five columns exist only in "U" mode and line up with the five flag
                ' subitems at the end of the unit AddListItem. The other mode stops at 22 columns
                ' (0 to 21), and "U" mode has 27.
                lvwLocalizaUnidades.Columns.Add(String.Empty, "Tarifa Branca", 100)
                lvwLocalizaUnidades.Columns.Add(String.Empty, "Microgeração", 100)
                lvwLocalizaUnidades.Columns.Add(String.Empty, "Irrigação Aquicultura", 100)
                lvwLocalizaUnidades.Columns.Add(String.Empty, "Microgeração Distribuido", 100)
                lvwLocalizaUnidades.Columns.Add(String.Empty, "Recebe Microgeração", 100)


            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears and rebuilds the list, then adds one row per entity returned by the unit repository
    ''' for the filter. Exceptions are swallowed, so a failure part-way leaves the rows added so far
    ''' and no message is shown.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objUCFaturamento As entidadeUCFaturamento)

        Try

            PrepararListView()

            For Each mobjUCFaturamento In (New dalmera.BLL.Repositorio.repositorioUCFaturamento).SelectOthersTables_3(objUCFaturamento)
                AddListItem(mItem, mobjUCFaturamento)
            Next

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same as the unit overload but for consumer records, using the consumer repository. VB picks
    ''' the overload from the filter's type, which lAtualizaList chooses by mode.
    ''' </summary>
    Public Sub CarregarGrid(ByRef objConsum As entidadeConsum)

        Try

            PrepararListView()
            For Each mobjConsum In (New dalmera.BLL.Repositorio.repositorioConsum).SelectOthersTables_1(objConsum)
                AddListItem(mItem, mobjConsum)
            Next

        Catch ex As Exception
        End Try

    End Sub

    '*******************************************************************************
    '** Função: AddListItem(ByRef xItem As ListItem)                              **
    '*******************************************************************************
    '** Objetivo: Cria ListItem com os campos da consulta efetuada no Banco de    **
    '**           Dados                                                           **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objUCFaturamento As entidadeUCFaturamento)

        Try

            ' The row's key and text are both the ID text. The key becomes Item.Name, which
            ' PreencherValoresList matches to find the chosen row.
            xItem = lvwLocalizaUnidades.Items.Add(objUCFaturamento.ID.ToString, objUCFaturamento.ID.ToString, String.Empty)

            If String.IsNullOrEmpty(objUCFaturamento.ZONA) Then
                ' A single space stands in for an empty field, so every row has a subitem in every
                ' position and the columns stay aligned. It also means PreencherValoresList later
                ' sees " " instead of an empty value.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.ZONA)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.LIVRO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.LIVRO)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.CONTA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.CONTA)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.ROTA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.ROTA)
            End If

            ' ------------------------------
            ' ** Índice 5 (CPF/CNPJ)
            ' ------------------------------

            Select Case cmbOpcoes.SelectedIndex
                ' Column 5 content follows the same rule as PrepararListView: for criteria 5, 6
                ' and 7 the matching document field is shown; otherwise the meter is shown.
                Case 5
                    If String.IsNullOrEmpty(objUCFaturamento.CPF_CNPJ) Then
                        xItem.SubItems.Add(Space(1))
                    Else
                        xItem.SubItems.Add(objUCFaturamento.CPF_CNPJ)
                    End If

                Case 6
                    If String.IsNullOrEmpty(objUCFaturamento.RG) Then
                        xItem.SubItems.Add(Space(1))
                    Else
                        xItem.SubItems.Add(objUCFaturamento.RG)
                    End If

                Case 7
                    If String.IsNullOrEmpty(objUCFaturamento.INSC) Then
                        xItem.SubItems.Add(Space(1))
                    Else
                        xItem.SubItems.Add(objUCFaturamento.INSC)
                    End If

                ' For the meter, the row's own GRUPO decides the field, not vstrTpGr: "A" shows
                ' ELETR, and "B" or any other group shows NUM.
                Case Else
                    ' ------------------------------
                    ' ** Índice 4 (Número Medidor
                    ' ------------------------------

                    If objUCFaturamento.GRUPO = "A" Then
                        If String.IsNullOrEmpty(objUCFaturamento.ELETR) Then
                            xItem.SubItems.Add(Space(1))
                        Else
                            xItem.SubItems.Add(objUCFaturamento.ELETR)
                        End If

                    ElseIf objUCFaturamento.GRUPO = "B" Then

                        If String.IsNullOrEmpty(objUCFaturamento.NUM) Then
                            xItem.SubItems.Add(Space(1))
                        Else
                            xItem.SubItems.Add(objUCFaturamento.NUM)
                        End If

                    Else
                        If String.IsNullOrEmpty(objUCFaturamento.NUM) Then
                            xItem.SubItems.Add(Space(1))
                        Else
                            xItem.SubItems.Add(objUCFaturamento.NUM)
                        End If
                    End If

            End Select

            If String.IsNullOrEmpty(objUCFaturamento.NOME) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.NOME)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.END) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.END)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.NUMERO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.NUMERO)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.COMPLEMENT) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.COMPLEMENT)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.BAIRRO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.BAIRRO)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.CIDADE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.CIDADE)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.DISTRITO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.DISTRITO)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.UF) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.UF)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.CEP) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.CEP)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.QUADRA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.QUADRA)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.LOTE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.LOTE)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.BANCO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.BANCO)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.AGENC) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.AGENC)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.CC) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.CC)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.SITUACAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.SITUACAO)
            End If

            If String.IsNullOrEmpty(objUCFaturamento.GRUPO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objUCFaturamento.GRUPO)
            End If

            ' Each flag becomes text. A value of 1 shows "SIM", any other present value (for
            ' example 0) shows "NÃO", and a missing value shows the blank placeholder. The next
            ' four flags follow the same rule.
            If String.IsNullOrEmpty(objUCFaturamento.TARIFA_BRANCA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(IIf(objUCFaturamento.TARIFA_BRANCA = 1, "SIM", "NÃO"))
            End If

            If String.IsNullOrEmpty(objUCFaturamento.MICRO_GERACAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(IIf(objUCFaturamento.MICRO_GERACAO = 1, "SIM", "NÃO"))
            End If

            If String.IsNullOrEmpty(objUCFaturamento.IRRIGACAO_AQUICULTURA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(IIf(objUCFaturamento.IRRIGACAO_AQUICULTURA = 1, "SIM", "NÃO"))
            End If

            If String.IsNullOrEmpty(objUCFaturamento.MICROGERADOR_DISTRIBUIDO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(IIf(objUCFaturamento.MICROGERADOR_DISTRIBUIDO = 1, "SIM", "NÃO"))
            End If

            If String.IsNullOrEmpty(objUCFaturamento.RECEBE_MICROGERACAO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(IIf(objUCFaturamento.RECEBE_MICROGERACAO = 1, "SIM", "NÃO"))
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Consumer version of the row builder. The key and first column are CONSREG, followed by
    ''' MATRICULA, birth date, telephone and mobile in columns 1 to 4.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objConsum As entidadeConsum)

        Try

            xItem = lvwLocalizaUnidades.Items.Add(objConsum.CONSREG.ToString, objConsum.CONSREG.ToString, String.Empty)
            If String.IsNullOrEmpty(objConsum.MATRICULA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.MATRICULA)
            End If

            ' The birth date is checked and added through implicit conversion to text, so it
            ' appears in the current culture's date format.
            If String.IsNullOrEmpty(objConsum.DT_NASCTO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.DT_NASCTO)
            End If

            If String.IsNullOrEmpty(objConsum.TELEFONE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.TELEFONE)
            End If

            If String.IsNullOrEmpty(objConsum.CEL) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.CEL)
            End If

            ' ------------------------------
            ' ** Índice 5 (CPF/CGC)
            ' ------------------------------
            Select Case cmbOpcoes.SelectedIndex
                ' Same column-5 rule as the unit rows, except that the fallback for other criteria
                ' is CGC (CPF/CNPJ), matching the "CPF/CGC" header.
                Case 5
                    If String.IsNullOrEmpty(objConsum.CGC) Then
                        xItem.SubItems.Add(Space(1))
                    Else
                        xItem.SubItems.Add(objConsum.CGC)
                    End If

                Case 6
                    If String.IsNullOrEmpty(objConsum.RG) Then
                        xItem.SubItems.Add(Space(1))
                    Else
                        xItem.SubItems.Add(objConsum.RG)
                    End If

                Case 7
                    If String.IsNullOrEmpty(objConsum.INSC) Then
                        xItem.SubItems.Add(Space(1))
                    Else
                        xItem.SubItems.Add(objConsum.INSC)
                    End If

                Case Else
                    If String.IsNullOrEmpty(objConsum.CGC) Then
                        xItem.SubItems.Add(Space(1))
                    Else
                        xItem.SubItems.Add(objConsum.CGC)
                    End If
            End Select

            If String.IsNullOrEmpty(objConsum.NOME) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.NOME)
            End If

            If String.IsNullOrEmpty(objConsum.END) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.END)
            End If

            If String.IsNullOrEmpty(objConsum.NUMERO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.NUMERO)
            End If

            If String.IsNullOrEmpty(objConsum.COMPLEMENT) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.COMPLEMENT)
            End If

            If String.IsNullOrEmpty(objConsum.BAIRRO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.BAIRRO)
            End If

            If String.IsNullOrEmpty(objConsum.CIDADE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.CIDADE)
            End If

            If String.IsNullOrEmpty(objConsum.DISTRITO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.DISTRITO)
            End If

            If String.IsNullOrEmpty(objConsum.UF) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.UF)
            End If

            If String.IsNullOrEmpty(objConsum.CEP) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.CEP)
            End If

            If String.IsNullOrEmpty(objConsum.QUADRA) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.QUADRA)
            End If

            If String.IsNullOrEmpty(objConsum.LOTE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.LOTE)
            End If

            ' Columns 17 to 21 hold the father's and mother's names, the contact telephone, the
            ' contact name and the fax, matching the headers PrepararListView builds outside "U"
            ' mode.
            If String.IsNullOrEmpty(objConsum.NOMEPAI) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.NOMEPAI)
            End If

            If String.IsNullOrEmpty(objConsum.NOMEMAE) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.NOMEMAE)
            End If

            If String.IsNullOrEmpty(objConsum.TELCONTATO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.TELCONTATO)
            End If

            If String.IsNullOrEmpty(objConsum.NOMECONTATO) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.NOMECONTATO)
            End If

            If String.IsNullOrEmpty(objConsum.FAX) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objConsum.FAX)
            End If
        Catch ex As Exception
        End Try
    End Sub

    '*******************************************************************************
    '** Função: PreencherValoresList(ByRef Items As String)                       **
    '*******************************************************************************
    '** Objetivo: Preenche variáveis públicas com conteúdo do registro selecionado**
    ' A variável Items possui o CODIGO do cliente no primeiro campo
    '****************************** VERSÃO 1.0 *************************************
    Private Sub PreencherValoresList(ByRef Items As String)

        ' Searches every row for the one whose Name equals the given key and copies its values
        ' into the vl* fields. The loop does not stop at the first hit, so with duplicate keys the
        ' last matching row wins. With no match, the fields keep their earlier values.
        Dim Item As ListViewItem

        vCodigo = Items

        Try

            With lvwLocalizaUnidades

                For Each Item In .Items
                    'Verifica se para este ITEM o CODIGO é o mesmo que está armazenado na variável
                    'vCodigo que foi passada pela linha de edição
                    If Item.Name = vCodigo Then
                        'Pesquisa realizada pelo CODIGO de identificação do cliente
                        If vstrGrupo = "U" Then
                            ' Positions 1, 2, 3 and 21 are Zona, Livro, Conta and Grupo in the "U"
                            ' column layout. A space is used when the text is empty, although
                            ' AddListItem already put a space in empty cells.
                            vlstrZona = IIf(String.IsNullOrEmpty(Item.SubItems(1).Text), " ", Item.SubItems(1).Text)
                            vlstrLivro = IIf(String.IsNullOrEmpty(Item.SubItems(2).Text), " ", Item.SubItems(2).Text)
                            vlstrConta = IIf(String.IsNullOrEmpty(Item.SubItems(3).Text), " ", Item.SubItems(3).Text)
                            vlstrGrupo = IIf(String.IsNullOrEmpty(Item.SubItems(21).Text), " ", Item.SubItems(21).Text)

                        Else
                            ' Consumer records have no zone, book, account or group, so the caller
                            ' receives empty strings for them.
                            vlstrZona = String.Empty
                            vlstrLivro = String.Empty
                            vlstrConta = String.Empty
                            vlstrGrupo = String.Empty

                        End If
                        ' IIf returns either "0" or the row text, and the assignment converts it
                        ' to Integer. A row keyed "1532" therefore returns 1532.
                        vllngCodigo = IIf(String.IsNullOrEmpty(Item.Text), "0", Item.Text)
                    End If

                Next Item
            End With
        Catch ex As Exception
        End Try

    End Sub

    '*******************************************************************************
    '** Função: lEdit(Item As String)                                             **
    '*******************************************************************************
    '** Objetivo: Preenche itens da Coleção
    '****************************** VERSÃO 1.0 *************************************
    Private Sub lEdit(ByRef Item As String)

        ' Passes the key through the vCodigo field, which PreencherValoresList receives ByRef and
        ' assigns again with the same value.
        vCodigo = Item

        Try
            Call PreencherValoresList(vCodigo)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Sorts the list by one column. chkOrdem decides the direction. It is reached from
    ''' opbOrdena_CheckedChanged and, through it, from the chkOrdem handler.
    ''' </summary>
    Private Sub ListViewColumn(ByVal vIndex As Short)

        Dim Item As ColumnHeader

        ' The header lookup sits outside the Try. An index beyond the current column count raises
        ' to the calling handler, which shows its error box, instead of being silently swallowed
        ' here.
        Item = lvwLocalizaUnidades.Columns.Item(vIndex)

        Try
            ' vIndex is the opbOrdena index and is used unchanged as the column to sort on;
            ' chkOrdem ticked sorts ascending, unticked descending.
            lvwLocalizaUnidades.ListViewItemSorter = New ListViewItemComparer(CInt(vIndex), If(chkOrdem.Checked, SortOrder.Ascending, SortOrder.Descending))
            lvwLocalizaUnidades.Sort()

        Catch ex As Exception

        End Try

    End Sub

    '*******************************************************************************
    '** Função: lClear()                                                          **
    '*******************************************************************************
    '** Objetivo: Limpa campos especifico da classe com valor padrão              **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub lClear()

        ' Runs before every search. It blanks the inputs that do not belong to the selected
        ' criterion and leaves the one the user filled, so lAtualizaList and later searches cannot
        ' pick up a value left over from another criterion. Each case keeps the same input that
        ' cmbOpcoes_SelectedIndexChanged made visible.
        Try

            With cmbOpcoes
                Select Case cmbOpcoes.SelectedIndex ' ** cmbOpcoes.ListIndex
                    ' Criterion 1 keeps the zone, book and account boxes in "U" mode and the text
                    ' box (the code) in the other mode. Both bank combos and the date picker are
                    ' reset either way.
                    Case 1
                        If vstrGrupo = "U" Then
                            txtBusca.Text = String.Empty
                            cmbBanco.SelectedValue = 0
                            cmbBancoAux.SelectedValue = 0
                            DTPAux.Value = CDate("01/01/0001")
                        Else
                            txtZona.Text = String.Empty
                            txtLivro.Text = String.Empty
                            txtConta.Text = String.Empty

                            cmbBanco.SelectedValue = 0
                            cmbBancoAux.SelectedValue = 0
                            DTPAux.Value = CDate("01/01/0001")
                        End If


                    ' Criterion 4 keeps txtBusca (meter number) in "U" mode and DTPAux (birth
                    ' date) in the other mode.
                    Case 4
                        If vstrGrupo = "U" Then
                            txtZona.Text = String.Empty
                            txtLivro.Text = String.Empty
                            txtConta.Text = String.Empty
                            cmbBanco.SelectedValue = 0
                            cmbBancoAux.SelectedValue = 0
                            DTPAux.Value = CDate("01/01/0001")

                        Else
                            txtZona.Text = String.Empty
                            txtLivro.Text = String.Empty
                            txtConta.Text = String.Empty

                            txtBusca.Text = String.Empty
                            cmbBanco.SelectedValue = 0
                            cmbBancoAux.SelectedValue = 0
                        End If

                    ' Criterion 18 keeps the bank combos in "U" mode and txtBusca (telephone) in
                    ' the other mode.
                    Case 18
                        If vstrGrupo = "U" Then
                            txtBusca.Text = String.Empty
                            txtZona.Text = String.Empty
                            txtLivro.Text = String.Empty
                            txtConta.Text = String.Empty
                            DTPAux.Value = CDate("01/01/0001")

                        Else
                            txtZona.Text = String.Empty
                            txtLivro.Text = String.Empty
                            txtConta.Text = String.Empty
                            cmbBanco.SelectedValue = 0
                            cmbBancoAux.SelectedValue = 0
                            DTPAux.Value = CDate("01/01/0001")
                        End If

                    ' Every other criterion keeps only txtBusca.
                    Case Else
                        txtZona.Text = String.Empty
                        txtLivro.Text = String.Empty
                        txtConta.Text = String.Empty
                        cmbBanco.SelectedValue = 0
                        cmbBancoAux.SelectedValue = 0
                        DTPAux.Value = CDate("01/01/0001")
                End Select
            End With

        Catch ex As Exception
        End Try
    End Sub

    '*******************************************************************************
    '** Função: lClose()                                                          **
    '*******************************************************************************
    '** Objetivo: Fecha o formulário atual                                        **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub lClose()

        ' Close raises FormClosed, which re-enables the calling form. Both Cancel and Voltar close
        ' through here.
        Try
            Me.Close()

        Catch ex As Exception
        End Try

    End Sub

    '*******************************************************************************
    '** Função: SetaLocalizaUnidade(astrGrupo As String, Optional astrTpGr As String)
    '*******************************************************************************
    '** Objetivo: Inicializa os parâmetros na tela e monta o ListView             **
    '****************************** VERSÃO 1.0 *************************************
    Public Sub SetaLocalizaUnidade(ByVal astrGrupo As String, ByVal afrmQuemChama As System.Windows.Forms.Form, Optional ByVal astrTpGr As String = "")

        ' The entry point the caller must use before showing the form. The mode fields are stored
        ' first because PreencheCombobox and the SelectedIndexChanged handler, which fires when
        ' SelectedIndex is set below, both read vstrGrupo. The caller is disabled until this form
        ' closes.
        Try
            vstrGrupo = astrGrupo
            vstrTpGr = astrTpGr
            Call PreencheCombobox(astrGrupo)

            vfrmOld = afrmQuemChama
            vfrmOld.Enabled = False

            ' The default criterion is 1 (zone, book and account) for units and 2 (register
            ' number) otherwise. Setting it fires cmbOpcoes_SelectedIndexChanged, which shows the
            ' matching inputs and moves focus to them.
            If astrGrupo = "U" Then
                cmbOpcoes.SelectedIndex = 1 ' ** cmbOpcoes.ListIndex
            Else
                cmbOpcoes.SelectedIndex = 2 ' ** cmbOpcoes.ListIndex
            End If

            cmbBanco.SelectedValue = 0
            lClear()

        Catch ex As Exception
        End Try

    End Sub

    '*******************************************************************************
    '** Função: PreencheCombobox(astrGrupo As String)                             **
    '*******************************************************************************
    '** Objetivo: Preenche itens dos ComboBox para criação de consulta           **
    '****************************** VERSÃO 1.0 *************************************
    Private Sub PreencheCombobox(ByVal astrGrupo As String)

        ' The order of the items added here defines the numeric criterion indexes used throughout
        ' the form: index 0 is "Selecione" and index n is the option whose label starts with n.
        ' "U" mode gets 22 items (0 to 21), and the other mode gets 21 (0 to 20).
        Dim objBanco As New entidadeBanco

        Try

            cmbOpcoes.Items.Clear()
            cmbOpcoes.Items.Add("Selecione")
            cmbOpcoes.Items.Add("01 - " & IIf(astrGrupo = "U", "Zona, Livro e Conta", "Código do Sócio"))
            cmbOpcoes.Items.Add("02 - Número do Registro")
            cmbOpcoes.Items.Add("03 - Nome")
            cmbOpcoes.Items.Add("04 - " & IIf(astrGrupo = "U", "Número do Medidor", "Data Nascimento"))
            cmbOpcoes.Items.Add("05 - C.P.F./C.N.P.J.")
            cmbOpcoes.Items.Add("06 - Registro Geral (R.G.)")
            cmbOpcoes.Items.Add("07 - Inscrição Estadual")
            cmbOpcoes.Items.Add("08 - Cidade, Distrito, Bairro e Logradouro")
            cmbOpcoes.Items.Add("09 - Logradouro")
            cmbOpcoes.Items.Add("10 - Bairro")
            cmbOpcoes.Items.Add("11 - Número do Endereço")
            cmbOpcoes.Items.Add("12 - Complemento")
            cmbOpcoes.Items.Add("13 - Cidade")
            cmbOpcoes.Items.Add("14 - Distrito")
            cmbOpcoes.Items.Add("15 - U.F.")
            cmbOpcoes.Items.Add("16 - C.E.P.")
            cmbOpcoes.Items.Add("17 - Quadra e Lote")
            If astrGrupo = "U" Then
                cmbOpcoes.Items.Add("18 - Banco")
                cmbOpcoes.Items.Add("19 - Classe")
                cmbOpcoes.Items.Add("20 - Microgerador")
                cmbOpcoes.Items.Add("21 - Microgerador Distribuido")

            Else
                cmbOpcoes.Items.Add("18 - Telefone")
                cmbOpcoes.Items.Add("19 - Celular")
                cmbOpcoes.Items.Add("20 - Fax")
            End If

            cmbBanco.Items.Clear()
            cmbBancoAux.Items.Clear()

            ' Both bank combos are filled from the same empty entidadeBanco filter, after their
            ' item lists have been cleared.
            Call PreencherBanco(cmbBanco, objBanco)
            Call PreencherBanco(cmbBancoAux, objBanco)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enter on the list works like a double-click, but only when at least one row is selected. The
    ''' double-click path itself acts on the focused row, which lAtualizaList makes the same row as
    ''' the first selection.
    ''' </summary>
    Private Sub lvwLocalizaUnidades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwLocalizaUnidades.KeyDown
        If e.KeyCode = Keys.Enter Then
            If lvwLocalizaUnidades.SelectedItems.Count > 0 Then
                Call lvwLocalizaUnidades_DoubleClick(sender, EventArgs.Empty)
            End If
        End If
    End Sub

End Class
