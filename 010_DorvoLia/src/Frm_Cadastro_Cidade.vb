' Edits rows of the `dorvolia`.`cidade` table through an ADODB connection. It loads a row by id or
' by first/previous/next/last navigation, saves it as an INSERT or an UPDATE, marks it inactive,
' and flags one city of a state as default. Toolbar buttons, Ctrl shortcuts, Enter/Escape and F3
' all lead to Localizar, Salvar, Excluir, Padrao or a search window, and those search windows are
' given the names "Localizar" and "Localizar_Uf" of this form's public methods. Two fields are
' shared across handlers: ibln_Control_Search is False only while Localizar runs, so the focus
' handlers stay quiet while fields are filled, and idbl_Ctrl_Ids holds the id seen when a box
' gained focus, so leaving it only searches when the id changed. An owner criterion passed to the
' constructor is added to every Localizar query, and the id box is disabled after each load.
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Public Class Frm_Cadastro_Cidade

    ''' <summary>
    ''' Name of a method on Owner that FormClosing calls with this form as its only argument; when
    ''' it is empty or blank, no call is made.
    ''' </summary>
    Private istr_Method_Exclude_Form_List As String = String.Empty
    ''' <summary>
    ''' Raw SQL condition inserted after WHERE in every Localizar query; when it is not blank,
    ''' Localizar disables Txt_Id after each load, so the user can only reach rows that match it.
    ''' </summary>
    Private istr_Criterion_Owner As String = String.Empty
    ''' <summary>
    ''' Set to False at the start of Localizar and restored in its Finally block, so it is False
    ''' only while a record is being loaded.
    ''' </summary>
    Private ibln_Control_Search As Boolean = True 'Está variável, é usada para controlar pesquisas nas tabelas ao lostfocos, só fazendo a pesquisa quando o texto do controle  realmente mudar.
    ''' <summary>
    ''' Shared by Txt_Id and Txt_Id_Uf: GotFocus on either box overwrites it, and Localizar sets it
    ''' to the loaded id, so each LostFocus compares against the value of whichever box was entered
    ''' last.
    ''' </summary>
    Private idbl_Ctrl_Ids As Double = 0 'Variável para controlar os encontros de Id via Lostfocus, e ajuda de conhecimento de pesquisa simples (F3).

#Region " Init "

    ''' <summary>
    ''' When Id &gt; 0, the record is loaded here, before the form is shown, and the toolbar is
    ''' prepared with the owner criterion; with Id 0, neither step runs and the form opens empty.
    ''' </summary>
    Public Sub New(Optional ByVal Method_Exclude_Form_List As String = "", Optional ByVal Id As Double = 0, Optional ByVal Criterion_Owner As String = "")

        ' Esta chamada é requerida pelo Windows Forms Designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().
        istr_Method_Exclude_Form_List = Method_Exclude_Form_List
        istr_Criterion_Owner = Criterion_Owner
        If Id > 0 Then
            idbl_Ctrl_Ids = Id
            Me.Localizar(Id)
            Rule_Inicialize_Tools_Bars_Criterion_Onwer(Tsp_Barra_Opcoes, istr_Criterion_Owner)
        End If

    End Sub

    Private Sub Frm_Cadastro_Cidade_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only when the form was shown with an owner, so a form without an owner keeps its own
        ' icon.
        If Not (Owner Is Nothing) Then Icon = Me.Owner.Icon

    End Sub

    Private Sub Frm_Cadastro_Cidade_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        If Not (Owner Is Nothing) Then Owner.BringToFront()
        ' The instance is disposed after every close, so callers must create a new form to open it
        ' again.
        Me.Dispose()

    End Sub

    Private Sub Frm_Cadastro_Cidade_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' Runs before FormClosed, while Owner is still set. The method is late-bound by name
        ' through CallByName, so it must exist on the owner's type and accept one argument, or the
        ' call raises an exception at close time.
        If (Not (Owner Is Nothing)) AndAlso istr_Method_Exclude_Form_List.Trim.Length > 0 Then CallByName(Me.Owner, istr_Method_Exclude_Form_List, CallType.Method, New Object() {Me})

    End Sub

#End Region

#Region " Shortcut Keys KeyDown "

    ''' <summary>
    ''' Each shortcut only forwards to a toolbar button through PerformClick, so a disabled button
    ''' ignores its shortcut and the button handlers hold all the logic.
    ''' </summary>
    Private Sub Frm_Cadastro_Cidade_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.Control Then
            'Atalhos de teclas com combinação de teclas 'Control + ...'.
            Select Case e.KeyCode
                Case Keys.N
                    e.SuppressKeyPress = True
                    Me.Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                Case Keys.S
                    e.SuppressKeyPress = True
                    Me.Tsp_Barra_Opcoes_Tsb_Salvar.PerformClick()
                Case Keys.E
                    e.SuppressKeyPress = True
                    Me.Tsp_Barra_Opcoes_Tsb_Excluir.PerformClick()
                Case Keys.L
                    e.SuppressKeyPress = True
                    Me.Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
                Case Keys.I
                    e.SuppressKeyPress = True
                    Me.Tsp_Barra_Opcoes_Tsb_Imprimir.PerformClick()
                Case Keys.P
                    e.SuppressKeyPress = True
                    Me.Tsp_Barra_Opcoes_Tsb_Padrao.PerformClick()
                ' Ctrl+F and Escape share one rule: while Fechar is disabled, the key clicks Novo
                ' instead of closing the form.
                Case Keys.F
                    e.SuppressKeyPress = True
                    If Not Me.Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then
                        Me.Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                    Else
                        Me.Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                    End If
                ' These keys match but have no action, and SuppressKeyPress is not set for them.
                Case Keys.G
                Case Keys.H
                Case Keys.M
                Case Keys.O
            End Select

        Else
            'Atalhos de teclas sem combinação de teclas.
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    If Not Me.Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then
                        Me.Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                    Else
                        Me.Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                    End If

                Case Keys.Enter
                    e.SuppressKeyPress = True
                    ' The arguments mean forward, tab stops only, nested controls included, and no
                    ' wrap, so Enter on the last tab stop does not return to the first.
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, False)

            End Select

        End If

    End Sub

#End Region

#Region " Bar Buttons Click "

    Private Sub Tsp_Barra_Opcoes_Tsb_Fechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Fechar.Click

        'Fecha o formulário liberando ele da memória.
        Me.Close()

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Novo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Novo.Click

        Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Novo.Text)
        ' The branch depends on the button's caption as it stands after
        ' Rule_Button_Registration_Default has run. Any caption other than "novo" (ignoring "&"
        ' and case) focuses Ibge and fills the default U.F.; "novo" focuses the Id box.
        If sender.Text.ToString.ToLower.Replace("&", "") <> "novo" Then
            If Txt_Ibge.Enabled Then Txt_Ibge.Focus() 'Joga o foco do mouse no campo Ibge quando está habilitado.
            'Preenche a U.F. com a que estiver marcada como padrão.
            Txt_Id_Uf.Text = Modulos.classPrincipal.GetValorCampoTabela("`id`", "`dorvolia`.`uf`", "`padrao` = 1", 0, False, "")
            ' IIf evaluates both branches, and non-numeric text becomes 0, so when no default U.F.
            ' is found the lookup is skipped.
            If IIf(IsNumeric(Txt_Id_Uf.Text), Txt_Id_Uf.Text, 0) > 0 Then Localizar_Uf(Txt_Id_Uf.Text)
        Else
            If Txt_Id.Enabled Then Txt_Id.Focus() 'Joga o foco do mouse no campo Id quando está habilitado.
        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Salvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Salvar.Click

        ' Non-numeric Txt_Id becomes 0, which makes Salvar insert. The toolbar is reset only when
        ' Salvar returns True, so after a failed save the typed values stay on screen.
        If Me.Salvar((IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0))) Then Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Salvar.Text) 'Salva o novo registro ou as alterações de um registro que esteja em alteração.

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Excluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Excluir.Click

        ' Excluir runs only for a numeric id above zero; an empty or "0" Id box does nothing.
        If IsNumeric(Txt_Id.Text) Then
            If Txt_Id.Text > 0 Then
                If Excluir(Txt_Id.Text) Then Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Excluir.Text) 'Exclui o registro, e coloca o programa no modo padrão.
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the city search without blocking this form (Show, not ShowDialog). The search form
    ''' receives Me and the method name "Localizar", which is why Localizar is Public.
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Localizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Localizar.Click

        Dim Frm_Pesquisa_Tmp As Frm_Pesquisa_Simples = New Frm_Pesquisa_Simples
        With Frm_Pesquisa_Tmp
            .pstr_Name_Title_Window = "Pesquisar Cidade"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar"
            .pstr_Table_Name = "`dorvolia`.`cidade`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sg_uf` ASC, `descricao` ASC"
            .pstr_Group_By = ""

            'A primeira coluna do vetor é a que servirá como o resultado da busca.
            .pstr_Columns_Friends = {{"Código", "D"}, {"Descrição", "E"}, {"Cód.Uf", "D"}, {"Sigla", "C"}, {"Descrição da U.F.", "E"}, {"Ibge", "C"}, {"Zona", "C"}, {"Cep", "C"}}
            ' pstr_Columns_Names and pstr_Column_Filters are listed in the same order as the
            ' caption/letter pairs of pstr_Columns_Friends, so the first entry, `id`, lines up
            ' with the first caption "Código".
            .pstr_Columns_Names = {"`id`", "`descricao`", "`id_uf`", "`sg_uf`", "`ds_uf`", "`ibge`", "`zona`", "`cep_unico`"}
            'Estas são as colunas do banco de dados que serão usadas como filtros para o campo de texto da pesquisa.
            .pstr_Column_Filters = {"`id`", "`descricao`", "`id_uf`", "`sg_uf`", "`ds_uf`", "`ibge`", "`zona`", "`cep_unico`"}
            .pbln_Result_Return = True 'Se True, tentará retornar valores de acordo com as colunas especificadas na propriedade 'pstr_Columns_Friends'.
            .pint_Quantity_Of_Return = 0 '0 = todas. Especifique se quiser retornar só uma quantidade na propriedade 'pbln_Result_Return'.
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False '-> Por enquanto está sem efeito esta propriedade.
            .Show(Me)
        End With

    End Sub

    ''' <summary>
    ''' One handler serves the four navigation buttons and picks the direction by looking for a word
    ''' in the sender's Name, so renaming a button changes its behaviour.
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Navega_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Ultimo.Click, Tsp_Barra_Opcoes_Tsb_Proximo.Click, Tsp_Barra_Opcoes_Tsb_Primeiro.Click, Tsp_Barra_Opcoes_Tsb_Anterior.Click

        If sender.Name.ToString.ToLower.Contains("primeiro") Then
            Me.Localizar(0, "First")
        ElseIf sender.Name.ToString.ToLower.Contains("anterior") Then
            ' A non-numeric id defaults to 1 here, so "Previous" searches `id` < 1.
            Me.Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 1)), "Previous")
        ElseIf sender.Name.ToString.ToLower.Contains("proximo") Then
            ' A non-numeric id defaults to 0, so "Next" searches `id` > 0 and returns the lowest
            ' id, for example 3 when the table starts at 3.
            Me.Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)), "Next")
        ElseIf sender.Name.ToString.ToLower.Contains("ultimo") Then
            Me.Localizar(0, "Last")
        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Padrao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Padrao.Click

        If IsNumeric(Txt_Id.Text) Then
            ' Padrao needs a positive id; it uses the U.F. currently shown in Txt_Id_Uf to decide
            ' which cities lose the flag.
            If Convert.ToDouble(Txt_Id.Text) > 0 Then Padrao(Convert.ToDouble(Txt_Id.Text))
        End If

    End Sub

    Private Sub Btn_Localiza_Cep_Uf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Localiza_Cep_Uf.Click

        Dim Frm_Pesquisa_Tmp As Frm_Pesquisa_Simples = New Frm_Pesquisa_Simples
        With Frm_Pesquisa_Tmp
            .pstr_Name_Title_Window = "Pesquisar Unidade Federativa"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar_Uf"
            .pstr_Table_Name = "`dorvolia`.`uf`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sigla` ASC"
            .pstr_Group_By = ""

            'A primeira coluna do vetor é a que servirá como o resultado da busca.
            .pstr_Columns_Friends = {{"Código", "D"}, {"Sigla", "C"}, {"Descrição", "E"}, {"Ini", "C"}, {"Fim", "C"}, {"Ibge", "C"}}
            .pstr_Columns_Names = {"`id`", "`sigla`", "`descricao`", "`cep_ini`", "`cep_fim`", "`ibge`"}
            'Estas são as colunas do banco de dados que serão usadas como filtros para o campo de texto da pesquisa.
            .pstr_Column_Filters = {"`id`", "`sigla`", "`descricao`", "`cep_ini`", "`cep_fim`", "`ibge`"}
            .pbln_Result_Return = True 'Se True, tentará retornar valores de acordo com as colunas especificadas na propriedade 'pstr_Columns_Friends'.
            .pint_Quantity_Of_Return = 0 '0 = todas. Especifique se quiser retornar só uma quantidade na propriedade 'pbln_Result_Return'.
            .pstr_Optional_Parameter_Return = "" '-> Por enquanto está sem efeito esta propriedade.
            .pbln_Open_Search_Fill = False '-> Por enquanto está sem efeito esta propriedade.
            .Show(Me)
        End With

    End Sub

    Private Sub Btn_Cadastro_Cep_Uf_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Cadastro_Cep_Uf.Click

        ' Opens the U.F. form modally on the current U.F. id, or on 0 when the text is not
        ' numeric. When that form closes, this handler does not reload the U.F. fields on this
        ' form.
        Dim Frm_Cadastro_Uf_Tmp As Frm_Cadastro_Uf = New Frm_Cadastro_Uf("", IIf(IsNumeric(Txt_Id_Uf.Text), Txt_Id_Uf.Text, 0), "")
        Frm_Cadastro_Uf_Tmp.ShowDialog(Me)

    End Sub

#End Region

#Region " Search Events "

    ''' <summary>
    ''' Searches only when the text is a positive number that differs from the id recorded on focus
    ''' entry. For example, entering with 5 and leaving with 5 runs no query, while leaving with 8
    ''' calls Localizar(8). A blank box becomes "0", and any other non-positive text is left as
    ''' typed.
    ''' </summary>
    Private Sub Txt_Id_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id.LostFocus

        If ibln_Control_Search Then
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then Localizar(Convert.ToDouble(sender.Text))
            Else
                If sender.Text.ToString.Trim.Length = 0 Then sender.Text = "0"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same rule as Txt_Id_LostFocus, but it fills only the U.F. fields through Localizar_Uf, and
    ''' it compares against idbl_Ctrl_Ids as recorded when Txt_Id_Uf gained focus.
    ''' </summary>
    Private Sub Txt_Id_Sub_Tabelas_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id_Uf.LostFocus

        If ibln_Control_Search Then
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then Localizar_Uf(Convert.ToDouble(sender.Text))
            Else
                If sender.Text.ToString.Trim.Length = 0 Then sender.Text = "0"
            End If
        End If

    End Sub

    Private Sub Txt_Id_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id.GotFocus, Txt_Id_Uf.GotFocus

        If ibln_Control_Search Then
            sender.SelectAll()
            ' Remembers the id present on entry (0 for non-numeric text), so LostFocus can tell
            ' whether the user changed it.
            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(sender.Text), sender.Text, 0))
        End If

    End Sub

#End Region

#Region " Text Made KeyPress "

    Private Sub Txt_Id_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Id.KeyPress, _
                                                                                                                   Txt_Id_Uf.KeyPress, _
                                                                                                                   Txt_Cep_Unico.KeyPress, _
                                                                                                                   Txt_Zona.KeyPress
        ' Applies to the two id boxes, Cep and Zona, whose values are later written into the SQL
        ' without quotes.
        Integer_Only(e.KeyChar, ChrW(0))

    End Sub

#End Region

#Region " Text Made KeyDown "

    'Verifica se a tecla F3 foi acionada e, se foi, aciona o botão correspondente, cancelando a entrada do teclado para não emitir o som padrão de erro.
    Private Sub Txt_Id_Sub_Tabelas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id_Uf.KeyDown

        ' F3 on the U.F. id box opens the U.F. search instead of the city search.
        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Me.Btn_Localiza_Cep_Uf.PerformClick()
        End If

    End Sub

    'Verifica se a tecla F3 foi acionada e, se foi, aciona o botão correspondente, cancelando a entrada do teclado para não emitir o som padrão de erro.
    Private Sub Txt_Id_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id.KeyDown

        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Me.Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
        End If

    End Sub

#End Region

#Region " Fields Group Focus "

    Private Sub Other_Fields_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Descricao.GotFocus, _
                                                                                                   Txt_Ibge.GotFocus, _
                                                                                                   Txt_Cep_Unico.GotFocus, _
                                                                                                   Txt_Zona.GotFocus

        ' Skipped while Localizar is filling the fields.
        If ibln_Control_Search Then sender.SelectAll()

    End Sub

#End Region

#Region " Group Methods "

    ''' <summary>
    ''' Moves the default flag within one U.F.: the first UPDATE clears `padrao` on every city of
    ''' the U.F. shown in Txt_Id_Uf, and the second sets it on Id. Both run inside one manual
    ''' transaction. ROLLBACK is issued only when the ADODB connection reports errors; an exception
    ''' without connection errors only shows its message.
    ''' </summary>
    Private Sub Padrao(ByVal Id As Double)

        Dim str_Execute As String = String.Empty

        Try
            'Tira o 'setado' Padrão de todos da ala.
            str_Execute = "UPDATE `dorvolia`.`cidade` SET `padrao` = 0 WHERE `padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text)
            'Inicia transação manual.
            dbConnection.Execute("START TRANSACTION")
            dbConnection.Execute(str_Execute)
            'Seta no registro desejado, o recém escolhido como padrão.
            str_Execute = "UPDATE `dorvolia`.`cidade` SET `padrao` = 1 WHERE `id` = " & Id
            dbConnection.Execute(str_Execute)
            'Comita transação manual.
            dbConnection.Execute("COMMIT")
        Catch ex As Exception
            'Se houve erro, rollback.
            If dbConnection.Errors.Count > 0 Then
                MessageBox.Show("Erro: " & dbConnection.Errors.Item(dbConnection.Errors.Count - 1).Description.ToString, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                dbConnection.Execute("ROLLBACK")
            Else
                MessageBox.Show("Erro: " & ex.Message, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Soft delete: the row stays in the table with `ativo` = 0. Localizar does not filter on
    ''' `ativo`, so the row can still be found and is shown with Chk_Ativo unchecked. Returns True
    ''' only after COMMIT.
    ''' </summary>
    Private Function Excluir(ByVal Id As Double) As Boolean

        Dim str_Execute As String = String.Empty

        Try
            'Inicia transação manual.
            dbConnection.Execute("START TRANSACTION")
            'Exclui o registro.
            str_Execute = "UPDATE `dorvolia`.`cidade` SET `ativo` = 0 WHERE `id` = " & Id
            dbConnection.Execute(str_Execute)
            'Comita transação manual.
            dbConnection.Execute("COMMIT")
            Return True
        Catch ex As Exception
            'Se houve erro, rollback.
            If dbConnection.Errors.Count > 0 Then
                MessageBox.Show("Erro: " & dbConnection.Errors.Item(dbConnection.Errors.Count - 1).Description.ToString, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                dbConnection.Execute("ROLLBACK")
            Else
                MessageBox.Show("Erro: " & ex.Message, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds one statement in the MySQL "SET" form for both cases. Id 0 gives "INSERT INTO
    ''' `dorvolia`.`cidade` SET `descricao` = '…', …, `ativo` = 1", and Id 12 gives the same list as
    ''' "UPDATE … WHERE `id` = 12". A non-numeric U.F. id becomes NULL; a non-numeric Ibge, Zona or
    ''' Cep becomes 0.
    ''' </summary>
    Private Function Salvar(ByVal Id As Double) As Boolean

        Dim str_Execute As String = String.Empty
        Dim dbl_Novo_Id As Double = 0

        Try

            ' `ativo` is always written as 1, so saving a soft-deleted city makes it active again.
            str_Execute = IIf(Id > 0, "UPDATE ", "INSERT INTO ") & "`dorvolia`.`cidade` SET " & _
                          "  `descricao` = '" & SetStringMySql(Txt_Descricao.Text, False) & "'" & _
                          ", `id_uf` = " & IIf(IsNumeric(Txt_Id_Uf.Text), Txt_Id_Uf.Text, "NULL") & _
                          ", `sg_uf` = '" & SetStringMySql(Txt_Sg_Uf.Text, False) & "'" & _
                          ", `ds_uf` = '" & SetStringMySql(Txt_Ds_Uf.Text, False) & "'" & _
                          ", `ibge` = " & IIf(IsNumeric(Txt_Ibge.Text), Txt_Ibge.Text, 0) & _
                          ", `zona` = " & IIf(IsNumeric(Txt_Zona.Text), Txt_Zona.Text, 0) & _
                          ", `cep_unico` = " & IIf(IsNumeric(Txt_Cep_Unico.Text), Txt_Cep_Unico.Text, 0) & _
                          ", `ativo` = 1" & _
                          IIf(Id > 0, " WHERE `id` = " & Id, "")
            'Inicia transação manual.
            dbConnection.Execute("START TRANSACTION")
            ' The new id is read before COMMIT, inside the same transaction, and written to
            ' Txt_Id, so the next save of this screen updates the row instead of inserting it
            ' again.
            dbConnection.Execute(str_Execute)

            'Verificação para não travar próximos cadastros, Auto_Increment.
            If Id = 0 Then Txt_Id.Text = Get_Last_Insert_ID("`cidade`", "`dorvolia`")

            'Comita transação manual.
            dbConnection.Execute("COMMIT")

            ' The success message is shown before returning True, so the caller resets the toolbar
            ' only after the user closes it.
            MessageBox.Show("Registro salvo com sucesso.", Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch ex As Exception
            'Se houve erro, rollback.
            If dbConnection.Errors.Count > 0 Then
                MessageBox.Show("Erro: " & dbConnection.Errors.Item(dbConnection.Errors.Count - 1).Description.ToString, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                dbConnection.Execute("ROLLBACK")
            Else
                MessageBox.Show("Erro: " & ex.Message, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the query from Navigate_Type. "Geral" matches `id` = Id, "Previous" matches `id` &lt;
    ''' Id, and "Next" matches `id` &gt; Id; "First" and "Last" have no id filter. Previous/Last
    ''' sort DESC and Next/First sort ASC, each with LIMIT 0, 1. For example, Next with Id 7 and no
    ''' criterion gives "… WHERE `id`  &gt; 7 ORDER BY `id` ASC LIMIT 0, 1". With an owner criterion
    ''' C, the id filter is joined as "WHERE C AND `id` …". Any other Navigate_Type value gets
    ''' neither the id filter nor a LIMIT.
    ''' </summary>
    Public Sub Localizar(ByVal Id As Double, Optional ByVal Navigate_Type As String = "Geral")
        Dim str_Execute As String = String.Empty
        Dim rst_Consulta As Recordset = New Recordset
        ' The wait window is owned by this form and is closed in Finally, on success and on error
        ' alike.
        Dim Frm_Aguarde_Tmp As Frm_Aguarde = New Frm_Aguarde("Aguarde! Carregando: " & Me.Text)
        Frm_Aguarde_Tmp.Show(Me)
        Try
            ' Stops the GotFocus and LostFocus handlers from selecting text, recording ids or
            ' running nested searches while fields are filled and focus moves.
            ibln_Control_Search = False
            str_Execute = "SELECT * FROM `dorvolia`.`cidade` " & IIf(istr_Criterion_Owner.Trim.Length > 0, " WHERE " & istr_Criterion_Owner, "")
            If Navigate_Type = "Previous" Or Navigate_Type = "Geral" Or Navigate_Type = "Next" Then str_Execute = str_Execute & IIf(istr_Criterion_Owner.Trim.Length > 0, " AND ", " WHERE ") & "`id` " & IIf(Navigate_Type = "Previous", " < ", IIf(Navigate_Type = "Next", " > ", " = ")) & Id
            If Navigate_Type = "Previous" Or Navigate_Type = "Last" Then
                str_Execute = str_Execute & " ORDER BY `id` DESC LIMIT 0, 1"
            ElseIf Navigate_Type = "Next" Or Navigate_Type = "First" Then
                str_Execute = str_Execute & " ORDER BY `id` ASC LIMIT 0, 1"
            Else
                str_Execute = str_Execute & " ORDER BY `id` ASC"
            End If

            ' Only a direct lookup clears the form first; a navigation step that finds no row
            ' leaves the current record on screen.
            If Navigate_Type = "Geral" Then Form_Clear(Me) 'Inicia com todos os campos vazios o cadastro a receber o(s) registro(s) a seguir.

            'Executa a Query.
            If Consultar(str_Execute, rst_Consulta, True, True) Then
                With rst_Consulta
                    If .State = 1 Then
                        ' Only the current row of the recordset is read; the "Geral" query has no
                        ' LIMIT, but an `id` = match is expected to return at most one row.
                        If .RecordCount > 0 Then
                            'Procedimentos para exibição dos dados do banco de dados.
                            Txt_Id.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Descricao.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Id_Uf.Text = IIf(IsDBNull(.Fields("id_uf").Value), 0, .Fields("id_uf").Value)
                            Txt_Sg_Uf.Text = IIf(IsDBNull(.Fields("sg_uf").Value), "", .Fields("sg_uf").Value)
                            Txt_Ds_Uf.Text = IIf(IsDBNull(.Fields("ds_uf").Value), "", .Fields("ds_uf").Value)
                            Txt_Ibge.Text = IIf(IsDBNull(.Fields("ibge").Value), 0, .Fields("ibge").Value)
                            Txt_Zona.Text = IIf(IsDBNull(.Fields("zona").Value), 0, .Fields("zona").Value)
                            Txt_Cep_Unico.Text = IIf(IsDBNull(.Fields("cep_unico").Value), 0, .Fields("cep_unico").Value)

                            Chk_Ativo.Checked = IIf(IsDBNull(.Fields("ativo").Value), False, .Fields("ativo").Value)

                            'Rodapé com informações sobre todas as movimentações cadastrais realizadas.
                            If IsDBNull(.Fields("data_hora_usuario").Value) Then
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Não houve movimentação"
                            Else
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Usuário: " & IIf(IsDBNull(.Fields("ds_usuario").Value), "", .Fields("ds_usuario").Value) & " "
                                ' When `data_hora_usuario` is present, the footer reads "Usuário:
                                ' name Data/Hora: dd/MM/yyyy HH:mm:ss"; otherwise it reads "Não
                                ' houve movimentação".
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = Sts_Barra_Situacao_Tssl_Usuario_Data.Text & "Data/Hora: " & Format(Convert.ToDateTime(IIf(IsDBNull(.Fields("data_hora_usuario").Value), "1900-01-01 00:00:00", .Fields("data_hora_usuario").Value)), "dd/MM/yyyy HH:mm:ss")
                            End If
                            ' Records the loaded id, so leaving Txt_Id without changing it does
                            ' not reload the record.
                            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0))
                        Else
                            ' A direct lookup that misses resets the Id box to 0 and focuses it;
                            ' the GotFocus handler is inactive at this point, so idbl_Ctrl_Ids
                            ' keeps its previous value.
                            If Txt_Id.Enabled AndAlso Navigate_Type = "Geral" Then
                                Txt_Id.Text = 0
                                Txt_Id.Focus()
                            End If
                        End If
                        .Close()
                    End If
                End With
            End If

            'Rule do Botão de Navegação/Movimentação.
            Rule_Button_Registration_Default(Me, Me.Tsp_Barra_Opcoes, Me.Tsp_Barra_Opcoes_Tsb_Localizar.Text)

            ' With an owner criterion, the id box stays locked, so the user can only navigate
            ' within the rows that match it.
            If Me.istr_Criterion_Owner.Trim.Length > 0 Then Me.Txt_Id.Enabled = False
        Catch ex As Exception
            MessageBox.Show("Erro: " & ex.Message, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restored in Finally, so an error during a load does not leave the focus handlers
            ' disabled.
            ibln_Control_Search = True
            rst_Consulta = Nothing
            Frm_Aguarde_Tmp.Close()
            Frm_Aguarde_Tmp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Called after a typed U.F. id, after the default U.F. is set on Novo, and by name from the
    ''' U.F. search. Unlike Localizar, it neither disables the focus handlers nor shows a wait
    ''' window, and it only changes the three U.F. boxes.
    ''' </summary>
    Public Sub Localizar_Uf(ByVal Id As Double)

        Dim str_Execute As String = String.Empty
        Dim rst_Consulta As Recordset = New Recordset

        Try

            ' Id is appended as a number, so a U.F. id of 0 simply finds no row.
            str_Execute = "SELECT * FROM `dorvolia`.`uf` WHERE `id` = " & Id

            'Executa a Query.
            If Consultar(str_Execute, rst_Consulta, True, True) Then
                With rst_Consulta
                    If .State = 1 Then
                        ' When no row is found, the typed id stays, and the sigla and description
                        ' are cleared.
                        If .RecordCount > 0 Then
                            'Procedimentos para exibição dos dados do banco de dados.
                            Txt_Id_Uf.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Sg_Uf.Text = IIf(IsDBNull(.Fields("sigla").Value), "", .Fields("sigla").Value)
                            Txt_Ds_Uf.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                        Else
                            Txt_Sg_Uf.Text = ""
                            Txt_Ds_Uf.Text = ""
                        End If
                        .Close()
                    End If
                End With
            End If

        Catch ex As Exception
            MessageBox.Show("Erro: " & ex.Message, Modulos.classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            rst_Consulta = Nothing
        End Try

    End Sub

#End Region

End Class
