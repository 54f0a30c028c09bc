' Maintains the route codes in the rota table: the codes are listed in a ListView, and the user
' can create a code, rename one or delete one. Double-clicking a list item loads its code into the
' text box and remembers it as the key for a later rename or delete. Editar then opens the data
' frame for a rename, Novo opens it empty, and Salvar inserts or updates depending on vNew, after
' first checking that the typed code is not already stored. Every query is a SQL string placed in
' an entity's QUERY_NAME and run through a repository's Consultar, which returns a DataTable, or
' Execute. After each successful write, and on cancel, the form resets the buttons, hides the
' frame and reloads the list.
Option Strict Off
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Friend Class frmCadastroRota
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The two entity/repository pairs are split by use: the Exec pair runs the insert, update and
    ''' delete commands, and the other pair runs the select queries through Consultar.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Dim mItem As ListViewItem
    ''' <summary>
    ''' Code of the list item last chosen, set by lEdit and PreencherValoresList; the double-click
    ''' handler declares a local of the same name, so this field is only written through lEdit.
    ''' </summary>
    Dim vCodigo As String

    ''' <summary>
    ''' Receives the delete confirmation's DialogResult, which Option Strict Off lets it store and
    ''' compare as a Short.
    ''' </summary>
    Dim vResp As Short

    ''' <summary>
    ''' Decides in cmdSalvar_Click whether Salvar inserts (True, set by lNew) or renames (False, set
    ''' by lEdit_).
    ''' </summary>
    Dim vNew As Boolean
    ''' <summary>
    ''' Code as it was loaded from the list; lUpdate and lDelete use it as the WHERE key, so a row
    ''' must have been double-clicked before Editar or Excluir act on it.
    ''' </summary>
    Dim vCodOld As String

    Dim dt As DataTable 'to hold the entire table from the database
    Dim lstrsql As String 'To hold the sql query

    Private Sub cmdSair_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSair.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' True shows the data frame and locks the list and the Novo, Editar, Excluir and Sair buttons,
    ''' so the selection cannot change during an edit; False reverses this. Callers that return to
    ''' browse mode then disable Editar, Salvar and Excluir again, because this method enables them.
    ''' </summary>
    Private Sub SetaFrameDados(ByVal modo As Boolean)
        Try
            frameDados1.Enabled = modo
            frameDados1.Visible = modo

            If modo Then
                lswRota.Enabled = False

                cmdNovo.Enabled = False
                cmdEditar.Enabled = False
                cmdExcluir.Enabled = False
                cmdSair.Enabled = False

            ElseIf modo = False Then

                lswRota.Enabled = True

                cmdNovo.Enabled = True
                cmdEditar.Enabled = True
                cmdExcluir.Enabled = True
                cmdSair.Enabled = True

            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Starts in browse mode, where only Novo and Sair are usable until a list item is
    ''' double-clicked.
    ''' </summary>
    Private Sub frmCadastroRota_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            SetaFrameDados(False)

            cmdEditar.Enabled = False
            cmdSalvar.Enabled = False
            cmdExcluir.Enabled = False

            ' Mode 2 makes the code box read-only and changes its background colour.
            desativaCampos(2)
            lClear()
            lAtualizaList()
        Catch ex As Exception
            MessageBox.Show( _
                "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
                & " ou a Equipe de Suporte de sua localidade! ", _
                "Fatal - Erro",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Mode 1 only locks the box; mode 2 also sets its background colour. Any other value changes
    ''' nothing.
    ''' </summary>
    Private Sub desativaCampos(ByRef modo As Short)
        Try
            'Caso seja para editar
            If modo = 1 Then
                txtCodigo.ReadOnly = True

            ElseIf modo = 2 Then 'Senão se for para novo
                txtCodigo.ReadOnly = True
                txtCodigo.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000004)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lClear()
        Try
            'This sub just clears a bunch of objects
            txtCodigo.Text = String.Empty
            txtCodigo.Focus()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list and selects, focuses and scrolls to the first row when there is one. Errors
    ''' are rethrown, so the caller's catch decides whether the user sees a message.
    ''' </summary>
    Private Sub lAtualizaList()
        Try
            CarregarGrid()
            If lswRota.Items.Count <> 0 Then
                lswRota.Focus()
                lswRota.Items(0).Selected = True
                lswRota.FocusedItem = lswRota.Items.Item(0)
                lswRota.Items(0).EnsureVisible()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Esc (27) closes the form and Enter (13) is passed to TabEnter. Afterwards KeyAscii is
    ''' written back into KeyChar, and a value of 0 marks the key as handled.
    ''' </summary>
    Private Sub FrmCadastroRota_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try


            If KeyAscii = 27 Then
                Me.Close()
            ElseIf KeyAscii = 13 Then

                Call TabEnter(KeyAscii, eventArgs)

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show( _
           "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
           & " ou a Equipe de Suporte de sua localidade! ", _
           "Fatal - Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Esc clears the box and Enter saves by calling the Salvar handler directly, so the save runs
    ''' whether or not the Salvar button is enabled.
    ''' </summary>
    Private Sub txtCodigo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress

        Try

            'Cancela com o escape
            If Asc(eventArgs.KeyChar) = 27 Then
                txtCodigo.Text = ""
                txtCodigo.Focus()

            ElseIf Asc(eventArgs.KeyChar) = 13 Then
                'Tecla enter pressioada
                cmdSalvar_Click(cmdSalvar, New System.EventArgs())
            End If

            'Se não for numérico, o caractere é ignorado
            If IsNumeric(eventArgs.KeyChar) = False And Asc(eventArgs.KeyChar) <> 8 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show( _
           "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
           & " ou a Equipe de Suporte de sua localidade! ", _
           "Fatal - Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same reset sequence as after a successful save. Every exception, including one rethrown by
    ''' lAtualizaList, stops here, so cmdCancelar_Click never shows its error box for it.
    ''' </summary>
    Private Sub lCancel()
        Try
            SetaFrameDados(False)

            cmdEditar.Enabled = False
            cmdSalvar.Enabled = False
            cmdExcluir.Enabled = False

            desativaCampos(2)
            lClear()
            lAtualizaList()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCancelar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCancelar.Click
        Try
            lCancel()
        Catch ex As Exception
            MessageBox.Show( _
          "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
          & " ou a Equipe de Suporte de sua localidade! ", _
          "Fatal - Erro",
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' A False result from lInsert or lUpdate leaves the frame open so the user can correct the
    ''' code. A duplicate code produces two messages: the duplicate warning, then the failure
    ''' notice.
    ''' </summary>
    Private Sub cmdSalvar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSalvar.Click
        Try
            If vNew Then
                If lInsert() Then

                    MessageBox.Show("Rota criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    SetaFrameDados(False)

                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False

                    desativaCampos(2)
                    lClear()
                    lAtualizaList()

                Else
                    MessageBox.Show("Rota não pode ser criado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If lUpdate() Then
                    MessageBox.Show("Rota atualizado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    SetaFrameDados(False)

                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False

                    desativaCampos(2)
                    lClear()
                    lAtualizaList()
                Else
                    MessageBox.Show("Rota não pode ser atualizado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show( _
          "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
          & " ou a Equipe de Suporte de sua localidade! ", _
          "Fatal - Erro",
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Renames the row keyed by vCodOld to the trimmed text. Example: vCodOld "12" and box "15"
    ''' give a refusal if 15 exists, otherwise an update of codrota from '12' to '15'. Saving the
    ''' unchanged code "12" finds that same row and is refused.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Try
            '----Atualiza os dados da rota
            'set the query
            lstrsql = ""
            ' Doubling each quote keeps a pasted apostrophe inside the SQL literal, and Trim drops
            ' surrounding spaces so " 15" and "15" match.
            lstrsql = "select * from rota where codrota  = '" & Replace(Trim(txtCodigo.Text), "'", "''") & "'"

            objAtualizaBancoDados.QUERY_NAME = lstrsql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                ' OkCancel is shown, but the answer is not read; both buttons end the save with
                ' False.
                MsgBox("A rota " & Trim(txtCodigo.Text) & " já existe no cadastro, favor informar outro valor!", _
                       MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Aviso!")
                lUpdate = False
                Exit Function
            End If


            'set the query

            lstrsql = ""
            lstrsql = "update rota set codrota = '" & Replace(Trim(txtCodigo.Text), "'", "''") & "'" _
                & " where codrota = '" & Replace(vCodOld, "'", "''") & "'"

            objExecAtualizaBancoDados.QUERY_NAME = lstrsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lUpdate = True
        Catch ex As Exception
            ' Any database error ends up here, and the caller reports it as a failed update.
            lUpdate = False
        End Try
    End Function

    ''' <summary>
    ''' Inserts the trimmed code after checking that no row already has it. An empty box is not
    ''' rejected: '' is looked up and, if absent, inserted.
    ''' </summary>
    Private Function lInsert() As Boolean
        Try
            '----Insere a rota
            'set the query
            lstrsql = ""
            lstrsql = "select * from rota where codrota  = '" & Replace(Trim(txtCodigo.Text), "'", "''") & "'"

            objAtualizaBancoDados.QUERY_NAME = lstrsql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                MsgBox("A rota " & Trim(txtCodigo.Text) & " já existe no cadastro, favor informar outro valor!", _
                      MsgBoxStyle.OkCancel + MsgBoxStyle.Information, "Aviso!")
                lInsert = False
                Exit Function
            End If

            'set the query

            lstrsql = ""
            lstrsql = "insert into rota(codrota) values " _
                & "('" & Replace(Trim(txtCodigo.Text), "'", "''") & "')"

            objExecAtualizaBancoDados.QUERY_NAME = lstrsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try
    End Function

    ''' <summary>
    ''' vNew is set first so Salvar takes the insert path. The box is then unlocked and recoloured,
    ''' the frame opened and the box cleared.
    ''' </summary>
    Private Sub lNew()
        Try
            vNew = True

            ativaCampos(2)

            SetaFrameDados(True)

            cmdEditar.Enabled = False
            cmdSalvar.Enabled = True
            cmdExcluir.Enabled = False

            lClear()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the frame for a rename of the code loaded by the last double-click. Editar is enabled
    ''' only by that double-click, which guarantees vCodOld is set when this runs.
    ''' </summary>
    Private Sub lEdit_()
        Try
            vNew = False

            SetaFrameDados(True)


            ativaCampos(1)

            cmdSalvar.Enabled = True

            txtCodigo.Focus()
            txtCodigo.SelectionStart = 0

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of desativaCampos: mode 1 only unlocks the box, and mode 2 also sets the other
    ''' background colour.
    ''' </summary>
    Private Sub ativaCampos(ByRef modo As Short)
        Try
            'Caso seja para editar
            If modo = 1 Then
                txtCodigo.ReadOnly = False

            ElseIf modo = 2 Then 'Senão se for para novo
                txtCodigo.ReadOnly = False
                txtCodigo.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdNovo_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdNovo.Click
        Try
            lNew()
        Catch ex As Exception
            MessageBox.Show( _
           "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
           & " ou a Equipe de Suporte de sua localidade! ", _
           "Fatal - Erro",
                           MessageBoxButtons.OK,
                           MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdEditar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdEditar.Click
        Try
            lEdit_()
        Catch ex As Exception
            MessageBox.Show( _
            "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
            & " ou a Equipe de Suporte de sua localidade! ", _
            "Fatal - Erro",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Yes deletes the route held in vCodOld, not the text in the box. No and Cancel both leave
    ''' without changes: No falls through the If and Cancel exits.
    ''' </summary>
    Private Sub cmdExcluir_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdExcluir.Click
        Try

            vResp = MessageBox.Show( _
                 "Deseja Realmente Excluir Esta Rota ?", _
                 "Confirmação de Exclusão", _
                 MessageBoxButtons.YesNoCancel, _
                 MessageBoxIcon.Question)

            If vResp = Windows.Forms.DialogResult.Yes Then
                'Exclui a rota atual
                If lDelete() = False Then
                    MessageBox.Show("Rota não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    MessageBox.Show("Rota excluída com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    SetaFrameDados(False)

                    cmdEditar.Enabled = False
                    cmdSalvar.Enabled = False
                    cmdExcluir.Enabled = False

                    desativaCampos(2)
                    lClear()
                    lAtualizaList()
                End If

            ElseIf vResp = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show( _
               "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
               & " ou a Equipe de Suporte de sua localidade! ", _
               "Fatal - Erro",
                               MessageBoxButtons.OK,
                               MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Returns False on any exception from Execute, and True otherwise, even when no row matched.
    ''' </summary>
    Private Function lDelete() As Boolean
        Try
            lstrsql = "Delete from rota where codrota = '" & Replace(vCodOld, "'", "''") & "'"
            objExecAtualizaBancoDados.QUERY_NAME = lstrsql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            lDelete = True
            Exit Function

        Catch ex As Exception
            lDelete = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Enables Editar and Excluir for the focused item and loads it through its Name, which
    ''' AddListItem set to the code. If no item is focused, the resulting exception is shown as the
    ''' generic error.
    ''' </summary>
    Private Sub lswRota_DoubleClick(ByVal eventSender As System.Object,
                                    ByVal eventArgs As System.EventArgs) Handles lswRota.DoubleClick
        Dim vCodigo As String

        Try

            If lswRota.Items.Count > 0 Then
                cmdEditar.Enabled = True
                cmdSalvar.Enabled = False
                cmdExcluir.Enabled = True
                vCodigo = lswRota.FocusedItem.Name.Trim()
                lEdit(vCodigo)
            End If
        Catch ex As Exception
            MessageBox.Show( _
             "Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema" _
             & " ou a Equipe de Suporte de sua localidade! ", _
             "Fatal - Erro",
                             MessageBoxButtons.OK,
                             MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Items.Add(key, text, imageKey) stores the code as both Name and Text, which the lookup in
    ''' PreencherValoresList relies on. A NULL CodRota makes CStr throw; the catch swallows it, so
    ''' that row is left out of the list. xItem is ByRef, so mItem ends up holding the last item
    ''' added.
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef row As DataRow)
        Try

            xItem = lswRota.Items.Add(CStr(row.Item("CodRota")), CStr(row.Item("CodRota")), String.Empty)

            If String.IsNullOrEmpty(row.Item("CodRota")) Then
                ' A blank code gets a single-space subitem. The list has only one column, so this
                ' subitem is stored but not shown.
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(row.Item("CodRota"))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list from an ordered select of all codes. BarraProgresso is called once with
    ''' the row count before the loop and once per row with 1 afterwards. Errors are rethrown to
    ''' lAtualizaList.
    ''' </summary>
    Public Sub CarregarGrid()
        lstrsql = "select codRota from rota order by codrota asc"

        Try
            PrepararListView()

            objAtualizaBancoDados.QUERY_NAME = lstrsql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


            If dt.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " a Validação ")

                For Each row As DataRow In dt.Rows
                    AddListItem(mItem, row)
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Total de Rotas ")
                Next row

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Empties the items and recreates the single 150-pixel "Código Rota" column before every
    ''' reload.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            lswRota.Items.Clear()

            lswRota.Columns.Clear()

            lswRota.Columns.Add(String.Empty, "Código Rota", 150)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Finds the item whose Name equals the code and copies its text into the box and into vCodOld,
    ''' substituting a single space for empty text. ativaCampos(2) then recolours and unlocks the
    ''' box, and desativaCampos(1) relocks it without touching the colour, leaving it read-only
    ''' until Editar.
    ''' </summary>
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Try
            Dim itItem As ListViewItem

            For Each itItem In lswRota.Items
                If itItem.Name = vCodigo Then

                    txtCodigo.Text = IIf(String.IsNullOrEmpty(itItem.Text), " ", itItem.Text)
                    vCodOld = IIf(String.IsNullOrEmpty(itItem.Text), " ", itItem.Text)

                    ativaCampos(2)
                    desativaCampos(1)

                End If
            Next

            itItem = Nothing

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Stores the chosen code and fills the fields through PreencherValoresList. Unlike lEdit_, it
    ''' does not open the frame or change vNew.
    ''' </summary>
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try

            PreencherValoresList(vCodigo)

        Catch ex As Exception
        End Try
    End Sub

End Class
