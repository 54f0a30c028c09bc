' Finalizes billing routes for the configured month-year, either for the routes checked in a list
' or for one zone, book and account typed in the boxes. Loading fills the list through
' CarregarGrid, whose fixed first row acts as a select-all switch. cmbFinalizar_Click validates
' the choice with sValidaLista, resets three result flags, and then runs Finalizar for group A and
' group B in that order, or once without a group. Finalizar settles invoices, copies them, updates
' cut-off records, may print per invoice through frmImpFaturas, deletes the transition rows and
' can show a summary through lPrint. Failures clear the flags through lMarcarFalhaGrupo, and small
' wrappers turn repository exceptions into False.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmFinalizarRota
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Row being built. CarregarGrid passes it ByRef to AddListItem, which points it at each row it
    ''' adds, so after loading it holds the last row added.
    ''' </summary>
    Dim mItem As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Holds the answer to the print prompt in Finalizar. The DialogResult is stored as a Short and
    ''' compared with MsgBoxResult.Yes, which has the same value, 6.
    ''' </summary>
    Dim vResp As Short
    ''' <summary>
    ''' Table name that lEnviarEmail upper-cases to choose between the NF and NFTRANSICAO
    ''' contributor queries. Finalizar sets it to "nftransicao" when e-mail sending is checked.
    ''' </summary>
    Dim istrTabela As String
    ''' <summary>
    ''' Key read by the failure paths of lInsert and the temporary-table lDelete overloads. When it
    ''' is not blank, rows whose NOMEMAQUINA equals it are deleted from the three temporary invoice
    ''' tables.
    ''' </summary>
    Dim strUsuarioGeradorFatura As String
    ''' <summary>
    ''' Result flags for the runs started in cmbFinalizar_Click. They are set to True before each
    ''' run and cleared only through lMarcarFalhaGrupo: "A" clears the group A flag, "B" clears the
    ''' group B flag, and any other value clears the no-group flag.
    ''' </summary>
    Private bValidaGrupoA As Boolean
    Private bValidaGrupoB As Boolean
    Private bValidaSemGrupo As Boolean
    Private bValidaRefaturadas As Boolean

    Private Sub frmFinalizarRota_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' The check box is enabled from the negated "finalizar.microgeracao.rota" setting.
            ' When the box ends up disabled, Finalizar ignores its state and filters with
            ' micro-generation value 2.
            chkMicrogeracao.Enabled = CBool(Not GetConfig("finalizar.microgeracao.rota", Nothing, Nothing, ""))

            ' lAtualizaList and CarregarGrid swallow their own errors. A failed load therefore
            ' leaves the list empty or partial, with no message.
            lAtualizaList()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Row 0, "Todas as rotas", works as a select-all switch. Clicking it sets every row, itself
    ''' included, to the opposite of its own current state. Clicking any other row flips only that
    ''' row and always clears row 0. Row 0 therefore stays checked only after a whole-list check,
    ''' and Finalizar reads that state when a group has no checked routes.
    ''' </summary>
    Private Sub lvwRotas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRotas.Click
        Try
            If lvwRotas.Items.Count > 0 Then
                If lvwRotas.FocusedItem.Text.ToString = "Todas as rotas" Then
                    If lvwRotas.FocusedItem.Checked = True Then
                        CheckAllListView(lvwRotas, False)
                    ElseIf lvwRotas.FocusedItem.Checked = False Then
                        CheckAllListView(lvwRotas, True)
                    End If
                Else
                    If Not lvwRotas.FocusedItem.Checked Then
                        lvwRotas.Items(0).Checked = False
                        lvwRotas.FocusedItem.Checked = True
                    Else
                        lvwRotas.Items(0).Checked = False
                        lvwRotas.FocusedItem.Checked = False
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole text on entry, so the next digit replaces the value instead of being
    ''' appended. txtLivro and txtConta do the same.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only digits and Backspace. Keys.Back is 8 and Keys.D0 to Keys.D9 are 48 to 57, the
    ''' same codes as the typed ASCII characters. Typing "a" (97) is above 57, so it becomes 0, is
    ''' marked Handled and never reaches the box. The txtLivro and txtConta handlers use the same
    ''' filter.
    ''' </summary>
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If (KeyAscii <> System.Windows.Forms.Keys.Back) And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the zone with leading zeros to three digits on exit, so "7" becomes "007". A longer
    ''' number keeps all its digits.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                .Text = VB6.Format(.Text, "000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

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

    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If (KeyAscii <> System.Windows.Forms.Keys.Back) And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the book to two digits on exit, so "5" becomes "05".
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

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

    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If (KeyAscii <> System.Windows.Forms.Keys.Back) And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) Then
                KeyAscii = 0
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the account to six digits on exit, so "123" becomes "000123".
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Both option buttons raise CheckedChanged when the choice moves, one unchecking and one
    ''' checking. Acting only for the button that became checked makes LigDesCampos run once per
    ''' switch.
    ''' </summary>
    Private Sub opbIndividual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbIndividual.CheckedChanged
        Try
            If eventSender.Checked Then
                LigDesCampos(opbPorRota.Checked, opbIndividual.Checked)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub opbPorRota_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbPorRota.CheckedChanged
        Try
            If eventSender.Checked Then
                LigDesCampos(opbPorRota.Checked, opbIndividual.Checked)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The form's Escape handling calls this same handler, so both close through lClose.
    ''' </summary>
    Private Sub cmbFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmbFinalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFinalizar.Click
        Try
            ' The wait cursor and the disabled buttons last for the whole run, so a second click
            ' cannot start another run while Finalizar works. The early exit and the normal end
            ' both restore the buttons, and Finalizar is re-enabled only when the list has rows.
            Me.Cursor = Cursors.WaitCursor

            cmbFinalizar.Enabled = False
            cmbFechar.Enabled = False
            'Verifica os itens da lista e retorna para a tela caso não tenha nada selecionado
            If Not sValidaLista() Then
                If opbPorRota.Checked Then
                    MessageBox.Show("Você precisa informar uma rota na lista de seleção !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Você precisa informar a zona,livro e conta!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Me.Cursor = Cursors.Default
                cmbFinalizar.Enabled = lvwRotas.Items.Count > 0
                cmbFechar.Enabled = True
                Exit Sub
            End If
            ' Finalizar only ever clears these flags. Resetting them here keeps a False left by an
            ' earlier click from being reported again.
            bValidaGrupoA = True
            bValidaGrupoB = True
            bValidaSemGrupo = True

            ' Group A runs before group B, against the same checked rows. The list is reloaded
            ' only after both passes, so the group B pass sees the checks as the user left them.
            If opbPorRota.Checked Then
                lblInfo.Text = "Processando as Rotas do Grupo A"
                lblInfo.Refresh()
                Finalizar("A")

                If Not bValidaGrupoA Then MessageBox.Show("A Rota do Grupo A não pode ser Inserida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                lblInfo.Text = "Processando as Rotas do Grupo B"
                lblInfo.Refresh()
                Finalizar("B")

                If Not bValidaGrupoB Then MessageBox.Show("A Rota do Grupo B não pode ser Inserida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)


                ' One summary is shown when at least one group's flag survived. When both groups
                ' failed, only the two failure messages above appear.
                If bValidaGrupoA And bValidaGrupoB Then
                    MessageBox.Show("Rotas finalizadas!!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf bValidaGrupoA Then
                    MessageBox.Show("Rota do Grupo A finalizada !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf bValidaGrupoB Then
                    MessageBox.Show("Rota do Grupo B finalizada !", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else

                ' Individual mode runs Finalizar with the empty group, so its outcome lands in
                ' bValidaSemGrupo.
                Finalizar()

                If Not bValidaSemGrupo Then MessageBox.Show("A Rota não pode ser Inserida!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information) Else MessageBox.Show("Rota finalizada!!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' The reload shows what Select_2 returns after the deletes. The Finalizar button comes
            ' back even if Finalizar disabled it for having nothing to finalize, as long as the
            ' reloaded list has rows.
            lAtualizaList()
            Me.Cursor = Cursors.Default
            cmbFinalizar.Enabled = lvwRotas.Items.Count > 0
            cmbFechar.Enabled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter (13) is passed to TabEnter together with the event args, and Escape (27) runs the
    ''' close button's handler. These Keys values equal the ASCII codes of the typed characters.
    ''' When KeyAscii ends at 0, the key is marked Handled.
    ''' </summary>
    Private Sub frmFinalizarRota_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case System.Windows.Forms.Keys.Enter
                    TabEnter(KeyAscii, eventArgs)
                Case System.Windows.Forms.Keys.Escape
                    cmbFechar_Click(cmbFechar, New System.EventArgs())
            End Select

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then

                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list for the month-year in "mes.ano.faturamento" and puts focus and selection on
    ''' row 0, which CarregarGrid fills with "Todas as rotas". All errors are swallowed without a
    ''' message.
    ''' </summary>
    Private Sub lAtualizaList()
        Dim objNfTransicao As New entidadeNfTransicao
        Try
            objNfTransicao.MESANO = CStr(GetConfig("mes.ano.faturamento", Nothing, Nothing, ""))

            CarregarGrid(objNfTransicao)

            If lvwRotas.Items.Count <> 0 Then
                lvwRotas.Focus()
                lvwRotas.Items(0).Selected = True
                lvwRotas.FocusedItem = lvwRotas.Items(0)
                lvwRotas.Items(0).EnsureVisible()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears items and columns before adding the three columns again, so repeated loads never
    ''' duplicate them. Columns.Add takes a key, the header text and a width in pixels.
    ''' </summary>
    Public Sub PrepararListView()
        Try
            Me.lvwRotas.Items.Clear()
            Me.lvwRotas.Columns.Clear()

            Me.lvwRotas.Columns.Add(String.Empty, "Rota", 100)
            Me.lvwRotas.Columns.Add(String.Empty, "Grupo", 50)
            Me.lvwRotas.Columns.Add(String.Empty, "Qtde.", 50)

        Catch ex As Exception
        End Try
    End Sub

    Public Sub CarregarGrid(ByRef objNfTransicao As entidadeNfTransicao)
        Dim RP As New repositorioNfTransicao
        Dim ListarTodos As IEnumerable(Of entidadeNfTransicao)

        Try
            PrepararListView()

            ' Row 0 is always "Todas as rotas", with "T" in the group column. The click handler,
            ' Finalizar and sValidaLista all treat index 0 as this row and start their route loops
            ' at index 1. Its "T" never equals "A" or "B", so it is never taken as a route.
            mItem = Me.lvwRotas.Items.Add(String.Empty, "Todas as rotas", String.Empty)
            mItem.SubItems.Add("T")

            ' Each entity returned by Select_2 for the given MESANO becomes one row through
            ' AddListItem.
            ListarTodos = RP.Select_2(objNfTransicao)
            For Each NfTransicao As entidadeNfTransicao In ListarTodos
                AddListItem(mItem, NfTransicao)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row keyed and labelled by ROTA, with TA and Qtde as sub-items, so SubItems(1) is
    ''' the group that Finalizar compares. A blank TA becomes a single space, which matches neither
    ''' "A" nor "B".
    ''' </summary>
    Private Sub AddListItem(ByRef xItem As ListViewItem, ByRef objNfTransicao As entidadeNfTransicao)
        Try
            xItem = lvwRotas.Items.Add(objNfTransicao.ROTA.ToString, objNfTransicao.ROTA.ToString, String.Empty)
            If String.IsNullOrEmpty(Convert.ToString(objNfTransicao.TA)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objNfTransicao.TA)
            End If

            ' Qtde goes through Convert.ToInt32 first. A value that cannot be converted throws,
            ' and the silent Catch leaves that row with only the route and group columns.
            If String.IsNullOrEmpty(Convert.ToInt32(objNfTransicao.Qtde)) Then
                xItem.SubItems.Add(Space(1))
            Else
                xItem.SubItems.Add(objNfTransicao.Qtde)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enables the route list in route mode and the three boxes in individual mode. Each control
    ''' gets the Window colour when active and the Control colour when inactive. IIf returns Object,
    ''' so each colour goes out through ToOle and back through FromOle.
    ''' </summary>
    Private Sub LigDesCampos(ByVal ablnRota As Boolean, ByVal ablnInd As Boolean)

        Try

            lvwRotas.Enabled = ablnRota
            txtZona.Enabled = ablnInd
            txtLivro.Enabled = ablnInd
            txtConta.Enabled = ablnInd

            txtZona.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnInd, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtLivro.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnInd, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtConta.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnInd, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            lvwRotas.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnRota, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Closes out one group of routes, or one account when sGrupo is empty. Both queries are
    ''' fetched before the update, insert and delete. Then zero-value invoices are settled, the
    ''' selection is copied into final invoices and removed from the transition table. Each counted
    ''' invoice's cut-off record is updated, and the route summary can be printed. Any exception is
    ''' caught by the final Catch, which clears the flag of the group being run.
    ''' </summary>
    Private Sub Finalizar(Optional sGrupo As String = "")

        ' One filter entity is reused for Select_13, Select_3, the settlement update and the final
        ' delete, so every step sees the same routes, group, account and micro-generation values.
        ' It also still carries the settlement fields when it reaches lDelete.
        Dim objNfTransicao As New entidadeNfTransicao
        Dim RPNfTransicao As New repositorioNfTransicao
        Dim objNfTransicaoCount As Object
        Dim objNf As New entidadeNf
        Dim RPNf As New repositorioNf

        'Faturas Net
        Dim objConcorte As New entidadeConcorte
        Dim RPConcorte As New repositorioConcorte
        Dim SeltezaFaturasNet As New entidadeSeltezaFaturasNet
        Dim SeltezaFaturasNet_Repositorio As New repositorioSeltezaFaturasNet
        'Faturas Preemderamento
        Dim Resid_Nome As String = String.Empty
        Dim Resid_Telefone As String = String.Empty

        Dim Zona As String = String.Empty
        Dim Livro As String = String.Empty
        Dim Conta As String = String.Empty
        Dim sMesAno As String = String.Empty
        Dim GrupoNfTransicao As String = String.Empty

        Dim ArquivoPDF As String
        Dim TABELA_RELATORIO As String
        Dim bValidaEmail As Boolean
        Dim bValidarTipo As Boolean = False
        'variaveis para atualizar o banco de dados
        Dim var_atualiza_bd = New entidadeAtualizaBancoDados
        Dim var_atualiza_bd_repositorio = New repositorioAtualizaBancoDados
        Dim tabela_atualiza_bd As DataTable


        Try
            Dim ssQuery As String
            ' The month-year setting is read as month first and year last. Only its first two and
            ' last four characters are used.
            sMesAno = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            Dim ConcorteUni As String = String.Empty
            ' bValidaEmail starts True and gates every step after the filter is built. In route
            ' mode it is cleared when the group has no checked route and row 0 is unchecked.
            bValidaEmail = True

            ArquivoPDF = GetConfig("caminho.pdf.email", Nothing, Nothing, "")

            If opbPorRota.Checked Then

                Dim dt As New DataTable
                Dim TemplateTable As New DataTable
                TemplateTable.Columns.Add("NUMNF", GetType(Integer))
                TemplateTable.Columns.Add("ZONA", GetType(String))
                TemplateTable.Columns.Add("LIVRO", GetType(String))
                TemplateTable.Columns.Add("CONTA", GetType(String))
                TemplateTable.Columns.Add("MESANO", GetType(String))
                TemplateTable.Columns.Add("CAMINHOFATURA", GetType(String))

                With lvwRotas
                    If .Items.Count > 0 Then
                        ' Index 0, the select-all row, is skipped. A route is taken only when it
                        ' is checked and its group column equals sGrupo exactly.
                        For i As Short = 1 To .Items.Count - 1
                            If .Items(i).Checked Then
                                Dim NGrupo As String = .Items(i).SubItems(1).Text
                                If NGrupo = sGrupo Then
                                    ' Each route is wrapped in single quotes with a trailing
                                    ' comma. Checked routes 101 and 102 of group A give
                                    ' "'101','102',", and the Left call below drops the last comma
                                    ' to give "'101','102'".
                                    ConcorteUni = ConcorteUni & "'" & .Items(i).Text & "',"
                                End If
                            End If
                        Next
                    End If
                End With

                If Len(Trim(ConcorteUni)) > 0 Then
                    objNfTransicao.ROTA = Strings.Left(ConcorteUni, Len(ConcorteUni) - 1)
                    objNfTransicao.ZONA = ""
                    objNfTransicao.LIVRO = ""
                    objNfTransicao.CONTA = ""
                    objNfTransicao.GRUPO = sGrupo
                Else
                    ' With no checked route in this group, every filter field is empty, GRUPO
                    ' included. The run still goes on when row 0 is checked, as tested below.
                    objNfTransicao.ZONA = ""
                    objNfTransicao.LIVRO = ""
                    objNfTransicao.CONTA = ""
                    objNfTransicao.ROTA = ""
                    objNfTransicao.GRUPO = ""
                End If

            Else
                ' Individual mode leaves ROTA and GRUPO empty and filters by the three padded
                ' boxes.
                ConcorteUni = ""
                If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then
                    objNfTransicao.ZONA = txtZona.Text
                    objNfTransicao.LIVRO = txtLivro.Text
                    objNfTransicao.CONTA = txtConta.Text
                    objNfTransicao.ROTA = ""
                    objNfTransicao.GRUPO = ""
                Else
                    objNfTransicao.ZONA = ""
                    objNfTransicao.LIVRO = ""
                    objNfTransicao.CONTA = ""
                    objNfTransicao.ROTA = ""
                    objNfTransicao.GRUPO = ""
                End If
            End If

            If opbPorRota.Checked Then
                ' No route in this group and row 0 unchecked ends the run silently, with the
                ' group's flag still True. A group with nothing chosen therefore still counts as
                ' finalized in the summary.
                If Len(Trim(ConcorteUni)) = 0 And lvwRotas.Items(0).Checked = False Then
                    bValidaEmail = False
                End If
            Else
                ' The individual run stops when any of the three boxes is empty, since the filter
                ' above is then left blank.
                If Len(Trim(txtZona.Text)) <= 0 Or Len(Trim(txtLivro.Text)) <= 0 Or Len(Trim(txtConta.Text)) <= 0 Then
                    bValidaEmail = False
                End If
            End If

            If bValidaEmail = True Then
                Dim objNfTransicaoMicro As New DataTable
                ' Reorders the configured month-year into year then month. With month first and
                ' year last, "03/2024" gives 202403. CInt throws on a non-numeric result, and the
                ' outer Catch then ends the group and clears its flag.
                objNfTransicao.MESANO_REF = CInt(Strings.Right(sMesAno, 4) & Strings.Left(sMesAno, 2))
                ' When the box is enabled, both micro-generation fields follow it: 1 when checked,
                ' 0 when unchecked. When it is disabled, only MICRO_GERACAO is set.
                If chkMicrogeracao.Enabled Then
                    objNfTransicao.MICRO_GERACAO = If(chkMicrogeracao.Checked, 1, 0)
                    objNfTransicao.MICRO_GERACAO_DISTRIBUIDA = If(chkMicrogeracao.Checked, 1, 0)
                Else
                    objNfTransicao.MICRO_GERACAO = 2 'caso esteja desabilitado, pegar todas as notas geradas independente da flag
                End If
                ' The Select_13 rows drive the per-invoice cut-off and e-mail loop after the
                ' insert. The Select_3 result feeds both the nothing-to-finalize test and the
                ' optional summary report.
                objNfTransicaoCount = RPNfTransicao.Select_13(objNfTransicao)

                Dim objNfTransicaoTOT As Object = RPNfTransicao.Select_3(objNfTransicao)
                ' Count is resolved at run time on the returned object. Zero shows the
                ' nothing-to-finalize message and disables cmbFinalizar, which cmbFinalizar_Click
                ' enables again after the reload if the list has rows.
                If objNfTransicaoTOT.Count > 0 Then

                    ' The settlement sets status "P", the current time, a fixed bank code, an
                    ' identification text and a zero net value, and lUpdate writes them with the
                    ' same filter.
                    objNfTransicao.FLGST = "P"
                    objNfTransicao.DATAPAG = Date.Now
                    objNfTransicao.BANARREC = 952
                    objNfTransicao.BANIDENT = "BAIXA AUTOMATICA - VALOR ZERO"
                    objNfTransicao.MESANO_REF = CInt(Strings.Right(sMesAno, 4) & Strings.Left(sMesAno, 2))
                    objNfTransicao.VALORLIQ = 0
                    ' A failed settlement ends the group before anything is inserted or deleted.
                    ' On this path the flag of the group being run is cleared.
                    If Not lUpdate(objNfTransicao) Then

                        MessageBox.Show("A Rota não pode ser Atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        lMarcarFalhaGrupo(sGrupo)
                        Exit Sub
                    End If

                    ' MESANO_REF is set again from the same setting. It has the same number as
                    ' before the insert and delete steps.
                    objNfTransicao.MESANO_REF = CInt(Strings.Right(sMesAno, 4) & Strings.Left(sMesAno, 2))
                    ' objNf mirrors the transition filter for Insert_2. In route mode it is filled
                    ' only when this group has checked routes; otherwise it reaches Insert_2 with
                    ' the values it was constructed with.
                    If opbPorRota.Checked Then
                        If Len(Trim(ConcorteUni)) > 0 Then
                            objNf.MESANO_REF = CInt(Strings.Right(sMesAno, 4) & Strings.Left(sMesAno, 2))
                            objNf.ROTA = Strings.Left(ConcorteUni, Len(ConcorteUni) - 1)
                            objNf.ZONA = ""
                            objNf.LIVRO = ""
                            objNf.CONTA = ""
                            objNf.GRUPO = sGrupo
                        End If
                    Else
                        ' Individual mode copies the boxes only when all three are filled. The
                        ' earlier checks already require that to reach this point.
                        objNf.MESANO_REF = CInt(Strings.Right(sMesAno, 4) & Strings.Left(sMesAno, 2))
                        ConcorteUni = ""
                        objNf.ROTA = ConcorteUni
                        objNf.GRUPO = ""
                        If Len(Trim(txtZona.Text)) > 0 And Len(Trim(txtLivro.Text)) > 0 And Len(Trim(txtConta.Text)) > 0 Then
                            objNf.ZONA = txtZona.Text
                            objNf.LIVRO = txtLivro.Text
                            objNf.CONTA = txtConta.Text
                        Else
                            objNf.ZONA = ""
                            objNf.LIVRO = ""
                            objNf.CONTA = ""
                        End If
                    End If
                    If chkMicrogeracao.Enabled Then
                        objNf.MICRO_GERACAO = If(chkMicrogeracao.Checked, 1, 0)
                        objNf.MICRO_GERACAO_DISTRIBUIDA = If(chkMicrogeracao.Checked, 1, 0)
                    Else
                        objNf.MICRO_GERACAO = 2 'caso esteja desabilitado, pegar todas as notas geradas independente da flag
                    End If

                    ' A failed insert clears the group's flag and exits before the cut-off loop
                    ' and the delete. The transition rows, already settled above, stay in place.
                    If Not lInsert_2(objNf) Then
                        lMarcarFalhaGrupo(sGrupo)
                        Exit Sub
                    End If

                    lblInfo.Text = "Validando e limpando, aguarde..."
                    lblInfo.Refresh()

                    ' The entities in the Select_13 result may hold DBNull fields, so each field
                    ' used below falls back to "" or 0.
                    If objNfTransicaoCount.Count > 0 Then

                        For Each FinalizarRota As entidadeNfTransicao In objNfTransicaoCount

                            objConcorte.ZONA = IIf(IsDBNull(FinalizarRota.ZONA), "", FinalizarRota.ZONA)
                            objConcorte.LIVRO = IIf(IsDBNull(FinalizarRota.LIVRO), "", FinalizarRota.LIVRO)
                            objConcorte.CONTA = IIf(IsDBNull(FinalizarRota.CONTA), "", FinalizarRota.CONTA)
                            objConcorte.CONS_ID = IIf(IsDBNull(FinalizarRota.CONS_ID), 0, FinalizarRota.CONS_ID)
                            objConcorte.UNID_ID = IIf(IsDBNull(FinalizarRota.UNID_ID), 0, FinalizarRota.UNID_ID)
                            ' Each counted invoice sets its cut-off record to situation "R" with
                            ' print flag 1, linked to the invoice by NUMNF and ANOMES_FAT.
                            objConcorte.SIT = "R"
                            objConcorte.IMPRESSAO = 1

                            'update concorte
                            objConcorte.FAT_NUMNF = IIf(IsDBNull(FinalizarRota.NUMNF), 0, FinalizarRota.NUMNF)
                            objConcorte.FAT_ANOMES_FAT = IIf(IsDBNull(FinalizarRota.ANOMES_FAT), 0, FinalizarRota.ANOMES_FAT)
                            ' SelectCount returns a table whose first cell is the count. The
                            ' update runs only when a matching record exists, and a failed update
                            ' returns False without stopping the loop.
                            objNfTransicaoMicro = RPConcorte.SelectCount(objConcorte)
                            If Convert.ToInt32(objNfTransicaoMicro.Rows(0).ItemArray(0).ToString()) > 0 Then
                                lUpdate(objConcorte)
                            End If

                            ' E-mail printing is decided per invoice. The invoice's group is read
                            ' back from nftransicao by number, zone, book and account, and only
                            ' groups "A" and "B" have a report.
                            If chkEnviarFaturaEmail.CheckState = CheckState.Checked Then

                                istrTabela = "nftransicao"
                                Dim numerofatura As String = IIf(IsDBNull(FinalizarRota.NUMNF), 0, FinalizarRota.NUMNF)
                                Dim zonafatura As String = IIf(IsDBNull(FinalizarRota.ZONA), "", FinalizarRota.ZONA)
                                Dim livrofatura As String = IIf(IsDBNull(FinalizarRota.LIVRO), "", FinalizarRota.LIVRO)
                                Dim contafatura As String = IIf(IsDBNull(FinalizarRota.CONTA), "", FinalizarRota.CONTA)
                                Dim mesanofatura As String = CInt(Strings.Right(sMesAno, 4) & Strings.Left(sMesAno, 2))

                                ' Values are joined into the SQL text with each single quote
                                ' doubled, so a value stays inside its string literal: "O'X"
                                ' becomes "O''X".
                                ssQuery = "Select Distinct grupo From nftransicao "
                                ssQuery = ssQuery & "Where numnf = '" & Replace(numerofatura, "'", "''") & "' "
                                ssQuery = ssQuery & "And zona = '" & Replace(zonafatura, "'", "''") & "' "
                                ssQuery = ssQuery & "And livro = '" & Replace(livrofatura, "'", "''") & "' "
                                ssQuery = ssQuery & "And conta = '" & Replace(contafatura, "'", "''") & "' "

                                var_atualiza_bd.QUERY_NAME = ssQuery
                                tabela_atualiza_bd = var_atualiza_bd_repositorio.Consultar(var_atualiza_bd)
                                If tabela_atualiza_bd.Rows.Count > 0 Then

                                    ' With several rows, the last one read wins. With none,
                                    ' GrupoNfTransicao keeps the value from the previous invoice,
                                    ' because it is declared once for the whole method.
                                    For Each row As DataRow In tabela_atualiza_bd.Rows
                                        GrupoNfTransicao = IIf(IsDBNull(row("grupo")), "", row("grupo"))
                                    Next
                                End If

                                ' bValidarTipo True means no report applies, so nothing is printed
                                ' for this invoice. TABELA_RELATORIO is set only in the A and B
                                ' branches.
                                bValidarTipo = False
                                If GrupoNfTransicao = "A" Then
                                    TABELA_RELATORIO = "rptFaturaPritavexGrupoAHNovo"

                                ElseIf GrupoNfTransicao = "B" Then
                                    TABELA_RELATORIO = "rptFaturaPritavexGrupoB"
                                Else
                                    bValidarTipo = True
                                End If

                                If bValidarTipo = False Then

                                    ' A new frmImpFaturas is created for each invoice. After
                                    ' istrTabela and strUsuarioGeradorFatura are set on that form,
                                    ' route mode calls lPrintEmail and individual mode calls
                                    ' lPrintIndividual, both with the report chosen above.
                                    Dim frm As New frmImpFaturas
                                    If opbPorRota.Checked Then
                                        frm.istrTabela = "nftransicao"
                                        'Variável que será utilizada para pegar os arquivos gerados dentro da camada de apresentação
                                        frm.strUsuarioGeradorFatura = String.Empty
                                        ' The key joins the login, day, month directly followed by
                                        ' the four-digit year, hour, minute, second and
                                        ' millisecond, without zero padding. Day 5, month 3,
                                        ' 14:07:09.123 gives "LOGIN_5_3YYYY_14_7_9_123".
                                        frm.strUsuarioGeradorFatura = String.Format("{0}_{1}_{2}{3}_{4}_{5}_{6}_{7}", vUsuario.LOGIN, Date.Now.Day.ToString(), Date.Now.Month.ToString(), Date.Now.Year.ToString(), Date.Now.Hour.ToString(), Date.Now.Minute.ToString(), Date.Now.Second.ToString(), Date.Now.Millisecond.ToString())
                                        frm.lPrintEmail(TABELA_RELATORIO)
                                    Else
                                        'tratativa de problema referente a homologação
                                        frm.istrTabela = "nftransicao"

                                        'Variável que será utilizada para pegar os arquivos gerados dentro da camada de apresentação
                                        frm.strUsuarioGeradorFatura = String.Empty
                                        frm.strUsuarioGeradorFatura = String.Format("{0}_{1}_{2}{3}_{4}_{5}_{6}_{7}", vUsuario.LOGIN, Date.Now.Day.ToString(), Date.Now.Month.ToString(), Date.Now.Year.ToString(), Date.Now.Hour.ToString(), Date.Now.Minute.ToString(), Date.Now.Second.ToString(), Date.Now.Millisecond.ToString())
                                        frm.lPrintIndividual(TABELA_RELATORIO)
                                    End If
                                End If

                            End If
                        Next
                    End If

                    ' The delete runs only after a successful insert and after the per-invoice
                    ' loop, which still reads the transition rows. A failure here shows a
                    ' message and processing continues.
                    If Not lDelete(objNfTransicao) Then
                        MessageBox.Show("A Rota não pode ser excluída!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    ' The prompt appears after every successful insert. Only Yes prints; No and
                    ' Cancel both skip the report.
                    vResp = MessageBox.Show("Deseja imprimir o relatório?", "Confirmação de Impressão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    If vResp = MsgBoxResult.Yes Then
                        ' Report rows come from the Select_3 result, with nulls turned into "" or
                        ' 0. lPrint then adds the logo column and binds the table.
                        Dim dt As New DataTable
                        dt.Columns.Add("ROTA_QUATRO", GetType(String))
                        dt.Columns.Add("VALORTOT", GetType(Double))
                        dt.Columns.Add("NUMNF", GetType(Double))
                        For Each FinalizarRota As entidadeNfTransicao In objNfTransicaoTOT
                            dt.Rows.Add(Trim(IIf(IsDBNull(FinalizarRota.ROTA_QUATRO), "", FinalizarRota.ROTA_QUATRO)),
                                        CDbl(IIf(IsDBNull(FinalizarRota.VALORTOT), 0, FinalizarRota.VALORTOT)),
                                        IIf(IsDBNull(FinalizarRota.NUMNF), 0, FinalizarRota.NUMNF))
                        Next
                        lPrint(dt)
                    End If

                    ' Clears the status text set before the cut-off loop.
                    lblInfo.Text = ""
                    lblInfo.Refresh()
                Else
                    MessageBox.Show("Não há notas fiscais a finalizar!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    cmbFinalizar.Enabled = False
                End If
            End If
        Catch k As Exception
            ' Any exception ends here, including a non-numeric month-year or a failing query. This
            ' handler only clears the flag; it does not undo the steps already written.
            lMarcarFalhaGrupo(sGrupo)
        End Try
    End Sub

    ''' <summary>
    ''' Only "A" and "B" have their own flags. Every other value, including the empty group of an
    ''' individual run, clears bValidaSemGrupo.
    ''' </summary>
    Private Sub lMarcarFalhaGrupo(ByVal sGrupo As String)
        If sGrupo = "A" Then
            bValidaGrupoA = False
        ElseIf sGrupo = "B" Then
            bValidaGrupoB = False
        Else
            bValidaSemGrupo = False
        End If
    End Sub

    ''' <summary>
    ''' Errors during Close are discarded without a message.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets every row to vCheck, row 0 included. This is how the select-all row ends up in the same
    ''' state as the list.
    ''' </summary>
    Private Sub CheckAllListView(ByRef vlist As System.Windows.Forms.ListView, ByVal vCheck As Boolean)
        Try
            For i As Integer = 0 To vlist.Items.Count - 1
                vlist.Items(i).Checked = vCheck
            Next
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each wrapper calls one repository method and turns success into True and any exception into
    ''' False, discarding the exception. Callers only see the outcome.
    ''' </summary>
    Private Function lInsert(ByRef objNf As entidadeNf) As Boolean
        Dim RP As New repositorioNf

        Try
            RP.Insert(objNf)
            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try

    End Function

    ''' <summary>
    ''' Insert_2 is the variant Finalizar uses to copy the selection into final invoices.
    ''' </summary>
    Private Function lInsert_2(ByRef objNf As entidadeNf) As Boolean
        Dim RP As New repositorioNf

        Try
            RP.Insert_2(objNf)
            lInsert_2 = True
        Catch ex As Exception
            lInsert_2 = False
        End Try

    End Function
    Private Function lInsert_Refaturadas(ByRef objNf As entidadeNf) As Boolean
        Dim RP As New repositorioNf

        Try
            RP.Insert_Refaturadas(objNf)
            lInsert_Refaturadas = True
        Catch ex As Exception
            lInsert_Refaturadas = False
        End Try

    End Function
    ''' <summary>
    ''' Writes the settlement fields onto the transition rows that match the entity's filter.
    ''' </summary>
    Private Function lUpdate(ByRef objNfTransicao As entidadeNfTransicao) As Boolean
        Dim RP As New repositorioNfTransicao

        Try
            RP.Update(objNfTransicao)
            lUpdate = True
        Catch ex As Exception
            lUpdate = False
        End Try

    End Function

    ''' <summary>
    ''' The overload is chosen by argument type: a Concorte entity goes to Update_2 of its own
    ''' repository.
    ''' </summary>
    Private Function lUpdate(ByRef objConcorte As entidadeConcorte) As Boolean
        Dim RP As New repositorioConcorte

        Try
            RP.Update_2(objConcorte)
            lUpdate = True
        Catch ex As Exception
            lUpdate = False
        End Try

    End Function

    ''' <summary>
    ''' Deletes the transition rows that match the filter entity. Finalizar calls it as its last
    ''' write.
    ''' </summary>
    Private Function lDelete(ByRef objNfTransicao As entidadeNfTransicao) As Boolean
        Dim RP As New repositorioNfTransicao

        Try
            RP.Delete(objNfTransicao)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try

    End Function

    Private Function lDelete(ByRef objSeltezaFaturasNet As entidadeSeltezaFaturasNet) As Boolean
        Dim RP As New repositorioSeltezaFaturasNet

        Try
            RP.Delete(objSeltezaFaturasNet)
            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try

    End Function

    Private Sub lPrint(ByRef dt As DataTable)
        Dim imageColumn As DataColumn
        Dim ds As DataSet
        Dim logomarca() As Byte
        Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing

        Dim vlistEmpresa As Object
        Dim objEmpresa As New entidadeEmpresa
        Dim RPEmpresa As New repositorioEmpresa

        Try
            ds = New DataSet
            ' Loads the company list and keeps the LOGOTIPO of the last entity returned as the
            ' report logo.
            vlistEmpresa = RPEmpresa.Select(objEmpresa)
            If vlistEmpresa.Count() <> 0 Then
                For Each Empresa As entidadeEmpresa In vlistEmpresa
                    logomarca = Empresa.LOGOTIPO
                Next
            End If

            If dt.Rows.Count > 0 Then
                ' When rows exist, an IMAGE column is added with the logo as its DefaultValue.
                ' Rows already in the table take that default when the column is added, so every
                ' report row carries the logo.
                imageColumn = New DataColumn("IMAGE", GetType(Byte()))
                imageColumn.DefaultValue = logomarca
                dt.Columns.Add(imageColumn) 'antes de incluir a linha de comando, adicionar uma coluna comandos do rpt.addcolumn

            End If
            ds.Tables.Add(dt)
            ds.Tables(0).TableName = "REL_FINALIZAR_ROTAS"
            ' An empty table shows a message and returns before any report is created, so Finally
            ' has no report to close.
            If ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The viewer form's default instance receives the report and is shown modally. Finally
            ' closes and disposes the report only after the viewer returns.
            rpt = New rptFinalizarRotas
            rpt.SetDataSource(ds)
            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório Total de Rotas Finalizadas"
            frmViewRelatorios.ShowDialog()

        Catch ex As Exception
        Finally
            If rpt IsNot Nothing Then
                rpt.Close()
                rpt.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Sends one HTML message, with the file attached, to each address in the semicolon-separated
    ''' list, reading the SMTP settings again for every address. A missing server or sender setting
    ''' shows a message and returns, so the remaining addresses are skipped.
    ''' </summary>
    Private Sub EnviarEmail(ByVal email As String, ByVal sNomeArquivo As String, Optional ByVal sNomeContribuinte As String = "", Optional ByVal sMesRef As String = "", Optional ByVal sFatura As String = "")

        Dim vetEMail() As String
        Dim stEmail As String
        Dim ServidorSMTP As String
        Dim EnderecoEmail As String
        Dim CorpoItens As String
        Dim Assunto As String
        Dim CorpoEmail As String
        Dim CorpoComplementar As String


        'ENVIA AS FATURAS POR EMAIL....................................
        vetEMail = email.Split(";")
        For Each stEmail In vetEMail
            ServidorSMTP = GetConfig("email.ServidorSMTP", Nothing, Nothing, "")

            If Trim(ServidorSMTP) = "" Then
                MsgBox("Endereço SMTP não configurado, deve-se criar a configuração com a propriedade email.endereco.smtp e tentar novamente.", vbOKOnly + vbCritical)
                Exit Sub
            End If

            Dim smtp As New System.Net.Mail.SmtpClient
            EnderecoEmail = GetConfig("email.Endereco", Nothing, Nothing, "")
            If Trim(EnderecoEmail) = "" Then
                MsgBox("Endereço de Email da Empresa não configurado, deve-se criar a configuração com a propriedade email.endereco.email e tentar novamente.", vbOKOnly + vbCritical)
                smtp.Dispose()
                Exit Sub
            End If
            CorpoItens = GetConfig("email.corpo.email", Nothing, Nothing, "")
            ' The subject is the configured subject followed directly by the reference month.
            Assunto = GetConfig("email.assunto", Nothing, Nothing, "") & sMesRef
            CorpoComplementar = GetConfig("email.corpo.email.complementar", Nothing, Nothing, "")

            ' The body is a greeting with the contributor's name, the configured text followed by
            ' the reference month, and the complementary text. The parts are separated by HTML
            ' line breaks, since IsBodyHtml is set below.
            CorpoEmail = "Olá " & sNomeContribuinte & "<br>"
            CorpoEmail = CorpoEmail & CorpoItens & sMesRef & "<br><br>"
            CorpoEmail = CorpoEmail & CorpoComplementar

            Dim Mensagem As New System.Net.Mail.MailMessage

            smtp.Host = ServidorSMTP
            ' Credentials, port and SSL are set only when authentication is "S"; otherwise the
            ' client keeps the defaults from the application configuration. A blank port setting
            ' keeps the default port.
            If GetConfig("email.autenticacao", Nothing, Nothing, "") = "S" Then
                Dim EmailUsuario As String = GetConfig("email.Usuario", Nothing, Nothing, "")
                Dim EmailSenha As String = GetConfig("email.Senha", Nothing, Nothing, "")
                smtp.UseDefaultCredentials = False
                smtp.Credentials = New System.Net.NetworkCredential(EmailUsuario, EmailSenha)
                Dim EmailPorta As String = GetConfig("porta.smtp.email", Nothing, Nothing, "")
                If Trim(EmailPorta) <> "" Then smtp.Port = CInt(EmailPorta)
                smtp.EnableSsl = True
            End If

            Mensagem.From = New System.Net.Mail.MailAddress(EnderecoEmail)
            Mensagem.IsBodyHtml = True
            Mensagem.Subject = Assunto
            ' Each message goes to a single address. An empty entry, such as the one after a
            ' trailing semicolon, makes MailAddress throw before the Try, so the exception reaches
            ' the caller.
            Mensagem.To.Add(New System.Net.Mail.MailAddress(stEmail))
            Mensagem.Body = CorpoEmail
            Mensagem.DeliveryNotificationOptions = System.Net.Mail.DeliveryNotificationOptions.OnSuccess
            Mensagem.Priority = System.Net.Mail.MailPriority.High

            ' The attachment opens the file by its path. Disposing the attachments after sending,
            ' or after a failure, releases the file.
            Mensagem.Attachments.Add(New System.Net.Mail.Attachment(sNomeArquivo))
            Try
                lblInfo.Text = "Enviando... por gentileza aguarde o término da operação."
                lblInfo.Refresh()
                smtp.Send(Mensagem)
                Mensagem.Attachments.Dispose()  'liberar o arquivo desabilitado
                lblInfo.Text = "Email enviado com sucesso - Fatura: " & sFatura & " - Email: " & stEmail & " - Contribuinte: " & sNomeContribuinte
                lblInfo.Refresh()
            Catch ex As Exception
                Mensagem.Attachments.Dispose() 'liberar o arquivo desabilitado
                lblInfo.Text = "Falha ao enviar email - Fatura: " & sFatura & " - Email: " & stEmail & " - Contribuinte: " & sNomeContribuinte
                lblInfo.Refresh()
                ' The exception is rethrown after the failure is shown on the label. Finally still
                ' disposes the message and the client, and the remaining addresses are not tried.
                Throw
            Finally
                Mensagem.Dispose()
                smtp.Dispose()
            End Try
        Next stEmail

    End Sub


    ''' <summary>
    ''' Sends the invoice files listed in dados by e-mail and logs every attempt. Each row must
    ''' carry NUMNF, ZONA, LIVRO, CONTA, MESANO and CAMINHOFATURA. Contributors are looked up from
    ''' NF or NFTRANSICAO, depending on istrTabela compared in upper case; any other value sends
    ''' nothing for that row.
    ''' </summary>
    Private Sub lEnviarEmail(ByVal dados As DataTable)

        Dim dadosContribuinte As New DataTable
        Dim NUMNF, ZONA, LIVRO, CONTA, MESANO
        ' One logging entity is reused for every row and contributor. Each attempt overwrites its
        ' fields before lInsert.
        Dim EnvioEmailFaturas As New entidadeEnvioEmailFaturas
        Dim EnvioEmailFaturas_repositorio As New repositorioEnvioEmailFaturas
        Dim NF As New entidadeNf
        Dim NF_repositorio As New repositorioNf
        Dim NFTRANSICAO As New entidadeNfTransicao
        Dim NFTRANSICAO_repositorio As New repositorioNfTransicao

        If dados.Rows.Count > 0 Then
            ' DoEvents runs once before the loop, letting pending window messages be processed.
            Application.DoEvents()
            For Each row As DataRow In dados.Rows
                NUMNF = row("NUMNF")
                ZONA = row("ZONA")
                LIVRO = row("LIVRO")
                CONTA = row("CONTA")
                MESANO = row("MESANO")
                EnvioEmailFaturas.NUMNF = NUMNF
                EnvioEmailFaturas.ZONA = ZONA
                EnvioEmailFaturas.LIVRO = LIVRO
                EnvioEmailFaturas.CONTA = CONTA
                EnvioEmailFaturas.DATAENVIO = Date.Now
                ' istrTabela must be set before this call. ToUpper on Nothing throws, and the
                ' exception leaves the method.
                If istrTabela.ToUpper = "NF" Then
                    NF.NUMNF = NUMNF
                    NF.MESANO = MESANO
                    dadosContribuinte = NF_repositorio.SelectOthersTables_12(NF)
                    If dadosContribuinte.Rows.Count > 0 Then
                        For Each rowContribuinte As DataRow In dadosContribuinte.Rows
                            Try
                                ' A contributor with no address is logged as not sent, with a
                                ' single space as the address, and EnviarEmail is not called.
                                If Not String.IsNullOrWhiteSpace(rowContribuinte("CONSUMIDOR_EMAIL").ToString) Then
                                    EnviarEmail(rowContribuinte("CONSUMIDOR_EMAIL").ToString, row("CAMINHOFATURA").ToString, rowContribuinte("CONSUMIDOR_NOME").ToString, rowContribuinte("FATURAS_MESANO").ToString, Convert.ToString(NUMNF))
                                    EnvioEmailFaturas.ROTA = rowContribuinte("FATURAS_ROTA").ToString
                                    EnvioEmailFaturas.EMAIL = rowContribuinte("CONSUMIDOR_EMAIL").ToString
                                    EnvioEmailFaturas.ENVIOEMAIL = True
                                    lInsert(EnvioEmailFaturas)
                                Else
                                    EnvioEmailFaturas.ROTA = rowContribuinte("FATURAS_ROTA").ToString
                                    EnvioEmailFaturas.EMAIL = " "
                                    EnvioEmailFaturas.ENVIOEMAIL = False
                                    lInsert(EnvioEmailFaturas)
                                End If

                            Catch ex As Exception
                                ' Failures from EnviarEmail, which rethrows, are logged as not
                                ' sent. The address is kept, or replaced by a single space when
                                ' blank, and the next contributor is tried.
                                EnvioEmailFaturas.ROTA = rowContribuinte("FATURAS_ROTA").ToString
                                EnvioEmailFaturas.EMAIL = IIf(String.IsNullOrWhiteSpace(rowContribuinte("CONSUMIDOR_EMAIL").ToString), " ", rowContribuinte("CONSUMIDOR_EMAIL").ToString)
                                EnvioEmailFaturas.ENVIOEMAIL = False
                                lInsert(EnvioEmailFaturas)

                            End Try

                        Next
                    End If
                ElseIf istrTabela.ToUpper = "NFTRANSICAO" Then
                    ' Same per-contributor flow as the NF branch, with contributor data read from
                    ' the transition table.
                    NFTRANSICAO.NUMNF = NUMNF
                    NFTRANSICAO.MESANO = MESANO
                    dadosContribuinte = NFTRANSICAO_repositorio.SelectOthersTables_5(NFTRANSICAO)
                    If dadosContribuinte.Rows.Count > 0 Then
                        For Each rowContribuinte As DataRow In dadosContribuinte.Rows
                            Try
                                If Not String.IsNullOrWhiteSpace(rowContribuinte("CONSUMIDOR_EMAIL").ToString) Then
                                    EnviarEmail(rowContribuinte("CONSUMIDOR_EMAIL").ToString, row("CAMINHOFATURA").ToString, rowContribuinte("CONSUMIDOR_NOME").ToString, rowContribuinte("FATURAS_MESANO").ToString, Convert.ToString(NUMNF))
                                    EnvioEmailFaturas.ROTA = rowContribuinte("FATURAS_ROTA").ToString
                                    EnvioEmailFaturas.EMAIL = rowContribuinte("CONSUMIDOR_EMAIL").ToString
                                    EnvioEmailFaturas.ENVIOEMAIL = True
                                    lInsert(EnvioEmailFaturas)
                                Else
                                    EnvioEmailFaturas.ROTA = rowContribuinte("FATURAS_ROTA").ToString
                                    EnvioEmailFaturas.EMAIL = " "
                                    EnvioEmailFaturas.ENVIOEMAIL = False
                                    lInsert(EnvioEmailFaturas)
                                End If

                            Catch ex As Exception
                                EnvioEmailFaturas.ROTA = rowContribuinte("FATURAS_ROTA").ToString
                                EnvioEmailFaturas.EMAIL = IIf(String.IsNullOrWhiteSpace(rowContribuinte("CONSUMIDOR_EMAIL").ToString), " ", rowContribuinte("CONSUMIDOR_EMAIL").ToString)
                                EnvioEmailFaturas.ENVIOEMAIL = False
                                lInsert(EnvioEmailFaturas)

                            End Try
                        Next
                    End If

                End If
            Next

            ' The cursor and the final message are set after all rows, whether or not individual
            ' sends failed.
            Me.Cursor = Cursors.Arrow
            lblInfo.Text = "Todas as faturas foram enviadas por email."
            lblInfo.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Logs one e-mail attempt. On failure, when strUsuarioGeradorFatura is not blank, the rows
    ''' keyed by it are deleted from the three temporary invoice tables before the error is shown.
    ''' Err.Description holds the text of the caught exception.
    ''' </summary>
    Private Function lInsert(ByRef objEnvioEmailFaturas As entidadeEnvioEmailFaturas) As Boolean
        Dim RP As New repositorioEnvioEmailFaturas
        Dim temp As Boolean

        Try
            RP.Insert(objEnvioEmailFaturas)
            temp = True
        Catch ex As Exception
            If Not String.IsNullOrWhiteSpace(strUsuarioGeradorFatura) Then
                Dim objTempFaturaA As New entidadeTempFaturaA
                Dim objTempFaturaARepositorio As New repositorioTempFaturaA
                Dim objTempHistFaturaA As New entidadeTempHistFaturaA
                Dim objTempHistFaturaARepositorio As New repositorioTempHistFaturaA
                Dim objTempFatura As New entidadeTempFatura
                Dim objTempFaturaRepositorio As New repositorioTempFatura

                objTempFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFaturaA)

                objTempHistFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempHistFaturaA)

                objTempFatura.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFatura)

            End If
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lInsert " & " - " & "EnvioEmailFaturas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            temp = False
        End Try
        Return temp

    End Function

    ''' <summary>
    ''' On failure with a key set, it sets NOMEMAQUINA on the passed entity and calls the delete
    ''' again for each of the three temporary tables, this overload included, before showing the
    ''' error.
    ''' </summary>
    Private Function lDelete(ByRef objTempFaturaA As entidadeTempFaturaA) As Boolean
        Dim RP As New repositorioTempFaturaA
        Dim temp As Boolean

        Try
            RP.Delete(objTempFaturaA)
            temp = True
        Catch ex As Exception
            If Not String.IsNullOrWhiteSpace(strUsuarioGeradorFatura) Then
                Dim objTempHistFaturaA As New entidadeTempHistFaturaA
                Dim objTempHistFaturaARepositorio As New repositorioTempHistFaturaA
                Dim objTempFatura As New entidadeTempFatura
                Dim objTempFaturaRepositorio As New repositorioTempFatura

                objTempFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFaturaA)

                objTempHistFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempHistFaturaA)

                objTempFatura.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFatura)

            End If
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lDelete " & " - " & "TempFaturaA", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            temp = False
        End Try
        Return temp

    End Function

    ''' <summary>
    ''' Same failure handling as the TempFaturaA delete, for the history table.
    ''' </summary>
    Private Function lDelete(ByRef objTempHistFaturaA As entidadeTempHistFaturaA) As Boolean
        Dim RP As New repositorioTempHistFaturaA
        Dim temp As Boolean

        Try
            RP.Delete(objTempHistFaturaA)
            temp = True
        Catch ex As Exception
            If Not String.IsNullOrWhiteSpace(strUsuarioGeradorFatura) Then
                Dim objTempFaturaA As New entidadeTempFaturaA
                Dim objTempFaturaARepositorio As New repositorioTempFaturaA
                Dim objTempFatura As New entidadeTempFatura
                Dim objTempFaturaRepositorio As New repositorioTempFatura

                objTempFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFaturaA)

                objTempHistFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempHistFaturaA)

                objTempFatura.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFatura)

            End If
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lDelete " & " - " & "TempHistFaturaA", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            temp = False
        End Try
        Return temp

    End Function

    ''' <summary>
    ''' Same failure handling as the TempFaturaA delete, for the TempFatura table.
    ''' </summary>
    Private Function lDelete(ByRef objTempFatura As entidadeTempFatura) As Boolean
        Dim RP As New repositorioTempFatura
        Dim temp As Boolean

        Try
            RP.Delete(objTempFatura)
            temp = True
        Catch ex As Exception
            If Not String.IsNullOrWhiteSpace(strUsuarioGeradorFatura) Then
                Dim objTempFaturaA As New entidadeTempFaturaA
                Dim objTempFaturaARepositorio As New repositorioTempFaturaA
                Dim objTempHistFaturaA As New entidadeTempHistFaturaA
                Dim objTempHistFaturaARepositorio As New repositorioTempHistFaturaA

                objTempFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFaturaA)

                objTempHistFaturaA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempHistFaturaA)

                objTempFatura.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFatura)

            End If
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lDelete " & " - " & "TempFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            temp = False
        End Try
        Return temp

    End Function

    ''' <summary>
    ''' Route mode needs at least one checked row besides row 0, whatever its group. Individual mode
    ''' fails when any of the three boxes is blank.
    ''' </summary>
    Private Function sValidaLista() As Boolean
        Dim blnValida As Boolean = True
        ' ConcorteUni starts as Nothing. Concatenation treats it as empty and Len(Trim(Nothing))
        ' is 0, so no checked route gives False.
        Dim ConcorteUni As String

        'Verifica as informacoes dos itens a serem sincronizados
        If opbPorRota.Checked Then
            With lvwRotas
                If .Items.Count > 0 Then
                    ' Starts at 1 to skip the select-all row, so a check on row 0 alone does not
                    ' pass.
                    For i As Integer = 1 To .Items.Count - 1
                        If .Items(i).Checked Then
                            ConcorteUni = ConcorteUni & "'" & .Items(i).Text & "',"
                        End If
                    Next
                End If
            End With

            If Len(Trim(ConcorteUni)) = 0 Then
                blnValida = False
            End If
        Else
            If Len(Trim(txtZona.Text)) <= 0 Or Len(Trim(txtLivro.Text)) <= 0 Or Len(Trim(txtConta.Text)) <= 0 Then
                blnValida = False
            End If
        End If

        Return blnValida
    End Function
End Class
