' Maintains neighbourhood (bairro) records through ADODB, using SQL with backtick-quoted names,
' LIMIT and explicit START TRANSACTION/COMMIT on the shared dbConnection. Toolbar buttons and
' keyboard shortcuts drive new, save, delete, search, navigate and set-default actions, and each
' successful action ends by passing the pressed button's text to
' Mod_Auxiliar.Rule_Button_Registration_Default. Localizar loads one bairro row into the text
' boxes, and Localizar_Distrito fills the district, city and state boxes from a distrito row; the
' search forms are given this form as owner and these method names. The field ibln_Control_Search
' is cleared while Localizar runs so that focus events raised by filling the boxes start no nested
' searches, and idbl_Ctrl_Ids holds the code seen on focus so that LostFocus searches only when
' the code changed.
Imports Modulos
Public Class Frm_Cadastro_Bairro
    ''' <summary>
    ''' Name of a method on Owner that is invoked through CallByName when the form closes, with this
    ''' form as its argument; an empty or blank name means no call is made.
    ''' </summary>
    Dim istr_Method_Exclude_Form_List As String = String.Empty
    ''' <summary>
    ''' Extra SQL condition joined with AND into every Localizar query; when it is non-empty, Txt_Id
    ''' is disabled after each search, which locks the user to the owner's filter.
    ''' </summary>
    Dim istr_Criterion_Owner As String = String.Empty
    ''' <summary>
    ''' True except while Localizar is running; the GotFocus and LostFocus handlers do nothing while
    ''' it is False.
    ''' </summary>
    Dim ibln_Control_Search As Boolean = True
    ''' <summary>
    ''' Code captured when a code box gains focus, shared by Txt_Id and Txt_Id_Distrito: if the box
    ''' showed 12 on focus and still holds 12 on leaving, no lookup runs; if it holds 15, the lookup
    ''' runs for 15.
    ''' </summary>
    Dim idbl_Ctrl_Ids As Double = 0


    ''' <summary>
    ''' All parameters are optional, so the form can be opened empty with no arguments, or opened
    ''' already loaded with a record code, a close callback name and an owner filter.
    ''' </summary>
    Public Sub New(Optional ByVal Method_Exclude_Form_List As String = "" _
                  , Optional ByVal Id As Double = 0 _
                  , Optional ByVal Criterion_Owner As String = "")

        ' Esta chamada é exigida pelo Windows Form Designer.
        InitializeComponent()

        ' Adicione qualquer inicialização depois da chamada InitializeComponent().

        'Armazena o grupo de parâmetros opcionais do chamador
        istr_Method_Exclude_Form_List = Method_Exclude_Form_List
        istr_Criterion_Owner = Criterion_Owner

        ' Only a positive Id loads a record at construction, and this happens before the form is
        ' shown; with 0 the form opens empty and the toolbar criterion rule is not applied here.
        If Id > 0 Then
            'Carrega dados para o formulário
            idbl_Ctrl_Ids = Id
            Localizar(Id, "Geral")
            ' Runs after Localizar so the toolbar is adjusted with the owner criterion once the
            ' record is on screen.
            Mod_Auxiliar.Rule_Inicialize_Tools_Bars_Criterion_Onwer(Tsp_Barra_Opcoes, istr_Criterion_Owner)
        End If

    End Sub

    Private Sub Frm_Cadastro_Bairro_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        'Recebe o LOGO do formulário mãe
        If Not Owner Is Nothing Then Me.Icon = Owner.Icon

    End Sub

    Private Sub Frm_Cadastro_Bairro_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Aplica foco ao formulário mãe
        If Not Owner Is Nothing Then Owner.BringToFront()

        'Destrói o formulário
        MyBase.Dispose()

    End Sub

    Private Sub Frm_Cadastro_Bairro_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'Exclui formulários da List do MDI (Opcional)
        If Not Owner Is Nothing Then
            ' Trim makes a whitespace-only name count as empty; CallByName binds at run time, so a
            ' name that does not exist on Owner raises MissingMemberException while the form is
            ' closing.
            If istr_Method_Exclude_Form_List.Trim.Length > 0 Then
                CallByName(Owner, istr_Method_Exclude_Form_List, CallType.Method, Me)
            End If
        End If

    End Sub

    Private Sub Frm_Cadastro_Bairro_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Ctrl shortcuts are routed to the toolbar buttons through PerformClick, so each shortcut
        ' follows the same code path as a click; SuppressKeyPress keeps the letter from reaching
        ' the focused text box.
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.N
                    e.SuppressKeyPress = True : Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                Case Keys.S
                    e.SuppressKeyPress = True : Tsp_Barra_Opcoes_Tsb_Salvar.PerformClick()
                Case Keys.E
                    e.SuppressKeyPress = True : Tsp_Barra_Opcoes_Tsb_Excluir.PerformClick()
                Case Keys.L
                    e.SuppressKeyPress = True : Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
                Case Keys.I
                    e.SuppressKeyPress = True : Tsp_Barra_Opcoes_Tsb_Imprimir.PerformClick()
                Case Keys.P
                    e.SuppressKeyPress = True : Tsp_Barra_Opcoes_Tsb_Padrao.PerformClick()
                Case Keys.F
                    ' Ctrl+F closes the form when Fechar is enabled; when it is disabled it clicks
                    ' Novo instead, which the toolbar rule uses to leave the current edit state.
                    e.SuppressKeyPress = True : If Not Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then Tsp_Barra_Opcoes_Tsb_Novo.PerformClick() Else Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                ' G, H, M and O are matched but do nothing, and their key presses are not
                ' suppressed.
                Case Keys.G

                Case Keys.H

                Case Keys.M


                Case Keys.O

            End Select

        Else

            ' Without Ctrl, Escape behaves like Ctrl+F, and Enter moves to the next tab stop
            ' (forward, nested, no wrap), so on the last control focus stays where it is.
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True : If Not Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then Tsp_Barra_Opcoes_Tsb_Novo.PerformClick() Else Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                Case Keys.Enter
                    e.SuppressKeyPress = True : Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
            End Select

        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Fechar_Click(sender As Object, e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Fechar.Click

        Me.Close()

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Novo_Click(sender As Object, e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Novo.Click

        ' The toolbar rule runs first; after it, the button caption (ampersand removed,
        ' lowercased) chooses the branch: any caption other than "novo" fills default values,
        ' while "novo" only focuses the code box.
        Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Novo.Text)

        If sender.Text.ToString.ToLower.Replace("&", "") <> "novo" Then
            'Valores Padrões Quando For Novo Registro
            Txt_Id_Uf.Text = GetValorCampoTabela("`id`", "`dorvolia`.`uf`", "`padrao` = 1", 0, False, "")
            Txt_Id_Cidade.Text = GetValorCampoTabela("`id`", "`dorvolia`.`cidade`", "`padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text), 0, False, "")
            Txt_Id_Distrito.Text = GetValorCampoTabela("`id`", "`dorvolia`.`distrito`", "`padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text) & " AND `id_cidade` = " & CDbl(Txt_Id_Cidade.Text), 0, False, "")
            If Txt_Id_Distrito.Enabled Then Txt_Id_Distrito.Focus()
            ' A positive default district is expanded by Localizar_Distrito, which refills the
            ' district, city and UF code and name boxes from the distrito row.
            If IIf(IsNumeric(Txt_Id_Distrito.Text), Txt_Id_Distrito.Text, 0) > 0 Then Localizar_Distrito(CDbl(Txt_Id_Distrito.Text))
        Else
            If Txt_Id.Enabled Then Txt_Id.Focus()
        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Salvar_Click(sender As Object, e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Salvar.Click

        ' A non-numeric code becomes 0, which makes Salvar INSERT; the toolbar rule runs only when
        ' Salvar returns True, so after a failure the form keeps its editing state and values.
        If Salvar(CDbl(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0))) Then Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Salvar.Text)

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Excluir_Click(sender As Object, e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Excluir.Click

        ' Deletion is attempted only for a numeric code greater than zero; an empty or zero code
        ' (a new record) is ignored.
        If IsNumeric(Txt_Id.Text) Then
            If CDbl(Txt_Id.Text) > 0 Then
                If Excluir(CDbl(Txt_Id.Text)) Then Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Excluir.Text)
            End If
        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Localizar_Click(sender As Object, e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Localizar.Click

        ' The search window is non-modal (Show with Me as owner) and is told to report its result
        ' back to this form's Localizar. The three column arrays run in the same order with ten
        ' entries each: a caption paired with a one-letter code, the select column, and the filter
        ' column. Adding a column means adding it to all three.
        Dim Frm_Simples As New Frm_Pesquisa_Simples
        With Frm_Simples
            .pstr_Name_Title_Window = "Pesquisar Bairro"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar"
            .pstr_Table_Name = "`dorvolia`.`bairro`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sg_uf` ASC, `ds_cidade` ASC, `ds_distrito` ASC, `descricao` ASC"
            .pstr_Group_By = ""
            .pstr_Columns_Friends = {{"Código", "D"}, {"Descrição", "E"}, {"Cód.Distrito", "D"}, {"Descrição Distrito", "E"}, {"Cód.Cidade", "D"}, {"Descrição Cidade", "E"}, {"Cód.Uf", "D"}, {"Sigla", "C"}, {"Descrição da U.F.", "E"}, {"Livro", "C"}}
            .pstr_Columns_Names = {"`id`", "`descricao`", "`id_distrito`", "`ds_distrito`", "`id_cidade`", "`ds_cidade`", "`id_uf`", "`sg_uf`", "`ds_uf`", "`livro`"}
            .pstr_Column_Filters = {"`id`", "`descricao`", "`id_distrito`", "`ds_distrito`", "`id_cidade`", "`ds_cidade`", "`id_uf`", "`sg_uf`", "`ds_uf`", "`livro`"}
            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False

            'Carrega Formulário de Pesquisa
            .Show(Me)

        End With

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Navega_Click(sender As Object, e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Anterior.Click, Tsp_Barra_Opcoes_Tsb_Primeiro.Click, Tsp_Barra_Opcoes_Tsb_Proximo.Click, Tsp_Barra_Opcoes_Tsb_Ultimo.Click

        ' The action is picked by a substring of the button's Name. Example: with Txt_Id = 7,
        ' Anterior loads the largest id below 7. With a non-numeric code, Anterior searches below
        ' 1 and Proximo searches above 0, which gives the lowest id.
        Dim str_Name As String = sender.Name.ToString.ToLower

        If str_Name.Contains("primeiro") Then
            Localizar(0, "First")
        ElseIf str_Name.Contains("anterior") Then
            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 1)), "Previous")
        ElseIf str_Name.Contains("proximo") Then
            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)), "Next")
        ElseIf str_Name.Contains("ultimo") Then
            Localizar(0, "Last")
        End If

        str_Name = Nothing

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Padrao_Click(sender As Object, e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Padrao.Click

        ' Setting the default needs a numeric code greater than zero, that is, a record that
        ' already exists.
        If IsNumeric(Txt_Id.Text) Then If Convert.ToDouble(Txt_Id.Text) > 0 Then Padrao(Convert.ToDouble(Txt_Id.Text))

    End Sub

    Private Sub Btn_Localiza_Cep_Distrito_Click(sender As Object, e As EventArgs) Handles Btn_Localiza_Cep_Distrito.Click

        ' Same search form as the bairro search, but over distrito with seven columns, reporting
        ' back to Localizar_Distrito, which fills only the location boxes.
        Dim Frm_Simples As New Frm_Pesquisa_Simples
        With Frm_Simples
            .pstr_Name_Title_Window = "Pesquisar Distrito"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar_Distrito"
            .pstr_Table_Name = "`dorvolia`.`distrito`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sg_uf` ASC, `ds_cidade` ASC, `descricao` ASC"
            .pstr_Group_By = ""
            .pstr_Columns_Friends = {{"Código", "D"}, {"Descrição", "E"}, {"Cód.Cidade", "D"}, {"Descrição Cidade", "E"}, {"Cód.Uf", "D"}, {"Sigla", "C"}, {"Descrição da U.F.", "E"}}
            .pstr_Columns_Names = {"`id`", "`descricao`", "`id_cidade`", "`ds_cidade`", "`id_uf`", "`sg_uf`", "`ds_uf`"}
            .pstr_Column_Filters = {"`id`", "`descricao`", "`id_cidade`", "`ds_cidade`", "`id_uf`", "`sg_uf`", "`ds_uf`"}
            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False

            'Carrega Formulário de Pesquisa
            .Show(Me)

        End With

    End Sub

    Private Sub Btn_Cadastro_Cep_Distrito_Click(sender As Object, e As EventArgs) Handles Btn_Cadastro_Cep_Distrito.Click

        ' Opens the district register modally on the current district code, or on 0 when the box
        ' is not numeric, which opens that form without loading a record.
        Dim Frm_Cad_Distrito As New Frm_Cadastro_Distrito("", IIf(IsNumeric(Txt_Id_Distrito.Text), Txt_Id_Distrito.Text, 0), "")
        Frm_Cad_Distrito.ShowDialog(Me)

    End Sub

    Private Sub Txt_Id_LostFocus(sender As Object, e As System.EventArgs) Handles Txt_Id.LostFocus

        ' A positive code that differs from the one captured on focus triggers a full load; an
        ' empty box is reset to "0"; non-numeric text is left as it is.
        If ibln_Control_Search Then
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then
                    Localizar(Convert.ToDouble(sender.Text), "Geral")
                End If
            ElseIf sender.Text.ToString.Trim.Length = 0 Then
                sender.Text = "0"
            End If
        End If

    End Sub

    Private Sub Txt_Id_Sub_Tabelas_LostFocus(sender As Object, e As System.EventArgs) Handles Txt_Id_Distrito.LostFocus

        If ibln_Control_Search Then
            ' Same rule as for Txt_Id, but a changed district code only refreshes the location
            ' boxes through Localizar_Distrito.
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then
                    Localizar_Distrito(Convert.ToDouble(sender.Text))
                End If
            ElseIf sender.Text.ToString.Trim.Length = 0 Then
                sender.Text = "0"
            End If
        End If

    End Sub

    Private Sub Txt_Id_GotFocus(sender As Object, e As System.EventArgs) Handles Txt_Id_Distrito.GotFocus, Txt_Id.GotFocus
        If ibln_Control_Search Then
            sender.SelectAll()
            ' Captures the code at focus time; the matching LostFocus handler compares against it
            ' to decide whether a lookup is needed.
            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(sender.Text), sender.Text, 0))
        End If
    End Sub

    Private Sub Txt_Id_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Id_Distrito.KeyPress, Txt_Id.KeyPress
        Mod_Auxiliar.Integer_Only(e.KeyChar, ChrW(0))
    End Sub

    Private Sub Txt_Id_Sub_Tabelas_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Id_Distrito.KeyDown

        Select Case e.KeyCode
            ' F3 in the district box opens the district search; in the code box (below), F3 opens
            ' the bairro search.
            Case Keys.F3
                e.SuppressKeyPress = True : Btn_Localiza_Cep_Distrito.PerformClick()
        End Select

    End Sub

    Private Sub Txt_Id_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Id.KeyDown

        Select Case e.KeyCode
            Case Keys.F3
                e.SuppressKeyPress = True : Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
        End Select

    End Sub

    Private Sub Other_Fields_GotFocus(sender As Object, e As System.EventArgs) Handles Txt_Livro.GotFocus, Txt_Descricao.GotFocus
        ' Select-all on entry is skipped while Localizar is filling fields.
        If ibln_Control_Search Then sender.SelectAll()
    End Sub

    Private Sub Padrao(ByVal Id As Double)

        Dim str_SQL As String = String.Empty

        Try

            ' Clears the default flag on the rows that share the UF, city and district currently
            ' shown in the boxes, then sets the flag on Id, which leaves one default within that
            ' combination. The SQL is built before START TRANSACTION, so a non-numeric box throws
            ' while no transaction is open.
            str_SQL = "UPDATE `dorvolia`.`bairro` SET `padrao` = 0 WHERE `padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text) & " AND `id_cidade` = " & CDbl(Txt_Id_Cidade.Text) & " AND `id_distrito` = " & CDbl(Txt_Id_Distrito.Text)

            ' Both UPDATEs run between START TRANSACTION and COMMIT, so they commit together.
            dbConnection.Execute("START TRANSACTION")
            dbConnection.Execute(str_SQL)

            str_SQL = "UPDATE `dorvolia`.`bairro` SET `padrao` = 1 WHERE `id` = " & Id
            dbConnection.Execute(str_SQL)

            dbConnection.Execute("COMMIT")

        Catch ex As Exception

            ' Provider errors take priority: when the connection's Errors collection has entries,
            ' its last Description is shown and ROLLBACK is sent; otherwise the .NET exception
            ' message is shown.
            With dbConnection
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    dbConnection.Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With

        End Try

    End Sub

    ''' <summary>
    ''' Deletion is logical: the row keeps existing with ativo = 0, so Localizar still finds it and
    ''' shows Chk_Ativo unchecked. Returns True after COMMIT and False after reporting the error.
    ''' </summary>
    Private Function Excluir(ByVal Id As Double) As Boolean

        Dim str_SQL As String = String.Empty

        Try

            dbConnection.Execute("START TRANSACTION")

            str_SQL = "UPDATE `dorvolia`.`bairro` SET `ativo` = 0 WHERE `id` = " & Id
            dbConnection.Execute(str_SQL)

            dbConnection.Execute("COMMIT")

            Return True

        Catch ex As Exception

            With dbConnection
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    dbConnection.Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' One SET-style statement serves both cases. For Id = 0 it starts "INSERT INTO
    ''' `dorvolia`.`bairro` SET `descricao` = ?"; for Id = 5 it starts with UPDATE and ends with "
    ''' WHERE `id` = 5". Because ativo is always written as 1, saving a logically deleted row
    ''' reactivates it.
    ''' </summary>
    Private Function Salvar(ByVal Id As Double) As Boolean

        Dim str_SQL As String = String.Empty
        Dim idstr_Count As Double = 0

        Try

            str_SQL = (IIf(Id > 0, "UPDATE ", "INSERT INTO ") & "`dorvolia`.`bairro` SET " & _
                       "  `descricao` = ?" & _
                       ", `id_distrito` = ?" & _
                       ", `ds_distrito` = ?" & _
                       ", `id_cidade` = ?" & _
                       ", `ds_cidade` = ?" & _
                       ", `id_uf` = ?" & _
                       ", `sg_uf` = ?" & _
                       ", `ds_uf` = ?" & _
                       ", `livro` = ?" & _
                       ", `ativo` = 1" & _
                       IIf(Id > 0, " WHERE `id` = " & Id, ""))

            Dim cmd_Salvar As New ADODB.Command
            With cmd_Salvar
                .ActiveConnection = dbConnection
                .CommandType = ADODB.CommandTypeEnum.adCmdText
                .CommandText = str_SQL
            End With
            ' Parameters are positional, so these nine appends must stay in the same order as the
            ' nine ? placeholders: descricao, id_distrito, ds_distrito, id_cidade, ds_cidade,
            ' id_uf, sg_uf, ds_uf, livro.
            Add_Parametro_Texto(cmd_Salvar, Txt_Descricao.Text)
            Add_Parametro_Numero(cmd_Salvar, Txt_Id_Distrito.Text)
            Add_Parametro_Texto(cmd_Salvar, Txt_Ds_Distrito.Text)
            Add_Parametro_Numero(cmd_Salvar, Txt_Id_Cidade.Text)
            Add_Parametro_Texto(cmd_Salvar, Txt_Ds_Cidade.Text)
            Add_Parametro_Numero(cmd_Salvar, Txt_Id_Uf.Text)
            Add_Parametro_Texto(cmd_Salvar, Txt_Sg_Uf.Text)
            Add_Parametro_Texto(cmd_Salvar, Txt_Ds_Uf.Text)
            Add_Parametro_Texto(cmd_Salvar, If(IsNumeric(Txt_Livro.Text), Txt_Livro.Text, "NULL"))

            ' The transaction starts only after the command and its parameters are built, so
            ' errors raised while building them happen outside the transaction.
            dbConnection.Execute("START TRANSACTION")

            cmd_Salvar.Execute()

            ' For an insert, the new code is read into Txt_Id before COMMIT, so a later save of
            ' the same screen becomes an UPDATE.
            If Id = 0 Then
                Txt_Id.Text = Mod_Auxiliar.Get_Last_Insert_ID("`bairro`", "`dorvolia`")
            End If


            dbConnection.Execute("COMMIT")

            'Retorno com Êxito na Transação
            MessageBox.Show("Registro salvo com sucesso.", strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return True

        Catch ex As Exception

            With dbConnection
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    dbConnection.Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With

            Return False

        End Try

    End Function

    Private Sub Add_Parametro_Texto(ByVal cmd As ADODB.Command, ByVal Valor As String)
        ' The parameter size follows the text length with a floor of 1, so an empty box gives size
        ' 1 rather than 0.
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Valor.Length), Valor))
    End Sub

    Private Sub Add_Parametro_Numero(ByVal cmd As ADODB.Command, ByVal Valor As String)
        ' Numeric text becomes a Double and anything else becomes DBNull: "12" is sent as 12.0,
        ' and "" or "abc" as NULL.
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, 0, If(IsNumeric(Valor), CObj(CDbl(Valor)), DBNull.Value)))
    End Sub

    ''' <summary>
    ''' Builds the query from Navigate_Type. Geral matches id = Id and clears the form first;
    ''' Previous uses id &lt; Id ORDER BY id DESC; Next uses id &gt; Id ASC; First and Last have no
    ''' id condition and use ASC or DESC; every type except Geral takes one row with LIMIT 0, 1.
    ''' Example: with criterion "`ativo` = 1", Next from 7 gives "... WHERE `ativo` = 1 AND `id`
    ''' &gt;  7 ORDER BY `id` ASC LIMIT 0, 1". Any other type has no id filter and reads the first
    ''' row by ascending id.
    ''' </summary>
    Public Sub Localizar(ByVal Id As Double, Optional ByVal Navigate_Type As String = "Geral")

        Dim str_SQL As String = String.Empty
        Dim rst_Local As New ADODB.Recordset
        ' The wait window is shown non-modally for the duration of the query and is always closed
        ' in Finally.
        Dim frmAguarde As New Frm_Aguarde("Aguarde! Carregando: " & Text)
        frmAguarde.Show(Me)

        Try

            ' Cleared before any box is filled, so that the focus handlers ignore the changes
            ' Localizar makes.
            ibln_Control_Search = False

            str_SQL = "SELECT * FROM `dorvolia`.`bairro` " & IIf(istr_Criterion_Owner.Trim.Length > 0, " WHERE " & istr_Criterion_Owner, "")
            If Navigate_Type = "Previous" Or Navigate_Type = "Geral" Or Navigate_Type = "Next" Then
                str_SQL &= IIf(istr_Criterion_Owner.Trim.Length > 0, " AND ", " WHERE ")
                str_SQL &= "`id` " & IIf(Navigate_Type = "Previous", " < ", IIf(Navigate_Type = "Next", " > ", " = ")) & Id
            End If
            If Navigate_Type = "Previous" Or Navigate_Type = "Last" Then
                str_SQL += " ORDER BY `id` DESC LIMIT 0, 1"
            ElseIf Navigate_Type = "Next" Or Navigate_Type = "First" Then
                str_SQL += " ORDER BY `id` ASC LIMIT 0, 1"
            Else
                str_SQL += " ORDER BY `id` ASC"
            End If

            'Limpa dados na tela
            If Navigate_Type = "Geral" Then Mod_Auxiliar.Form_Clear(Me)

            ' State 1 is ADO's adStateOpen; the fields are read only from an open recordset with
            ' at least one row, and only the current row is read.
            If classMySQL.Consultar(str_SQL, rst_Local, True, True) Then
                With rst_Local
                    If .State = 1 Then
                        If .RecordCount > 0 Then
                            ' NULL columns map to 0 for codes and to "" for text, so the code
                            ' boxes always receive a number.
                            Txt_Id.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Descricao.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Id_Distrito.Text = IIf(IsDBNull(.Fields("id_distrito").Value), 0, .Fields("id_distrito").Value)
                            Txt_Ds_Distrito.Text = IIf(IsDBNull(.Fields("ds_distrito").Value), "", .Fields("ds_distrito").Value)
                            Txt_Id_Cidade.Text = IIf(IsDBNull(.Fields("id_cidade").Value), 0, .Fields("id_cidade").Value)
                            Txt_Ds_Cidade.Text = IIf(IsDBNull(.Fields("ds_cidade").Value), "", .Fields("ds_cidade").Value)
                            Txt_Id_Uf.Text = IIf(IsDBNull(.Fields("id_uf").Value), 0, .Fields("id_uf").Value)
                            Txt_Sg_Uf.Text = IIf(IsDBNull(.Fields("sg_uf").Value), "", .Fields("sg_uf").Value)
                            Txt_Ds_Uf.Text = IIf(IsDBNull(.Fields("ds_uf").Value), "", .Fields("ds_uf").Value)
                            Txt_Livro.Text = IIf(IsDBNull(.Fields("livro").Value), "", .Fields("livro").Value)
                            Chk_Ativo.Checked = IIf(IsDBNull(.Fields("ativo").Value), False, .Fields("ativo").Value)
                            ' When data_hora_usuario is NULL the status bar shows a no-activity
                            ' message; otherwise it shows the user and the time formatted as
                            ' dd/MM/yyyy HH:mm:ss.
                            If IsDBNull(.Fields("data_hora_usuario").Value) Then
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Não houve movimentação"
                            Else
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Usuário: " & IIf(IsDBNull(.Fields("ds_usuario").Value), "", .Fields("ds_usuario").Value) & " "
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text += "Data/Hora: " & Format(Convert.ToDateTime(IIf(IsDBNull(.Fields("data_hora_usuario").Value), "1900-01-01 00:00:00", .Fields("data_hora_usuario").Value)), "dd/MM/yyyy HH:mm:ss")
                            End If
                            ' Syncs the focus-time code with the loaded record, so leaving Txt_Id
                            ' with the same code does not reload it.
                            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0))
                        Else
                            ' When no record matches a "Geral" search, the code box is reset to 0
                            ' and focused, but only if it is enabled.
                            If Txt_Id.Enabled AndAlso Navigate_Type = "Geral" Then
                                Txt_Id.Text = 0
                                Txt_Id.Focus()
                            End If
                        End If
                        ' Close is reached only for an open recordset, whether or not it returned
                        ' a row.
                        .Close()
                    End If
                End With
            End If

            'Aciona intens de Menu e Tool Bar - Principal
            Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Localizar.Text)

            ' With an owner criterion the code box is locked after every search, so the user can
            ' move only through the toolbar inside the filtered rows.
            If istr_Criterion_Owner.Trim.Length > 0 Then
                Txt_Id.Enabled = False
            End If

        Catch ex As Exception

            MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' Restored in Finally so that an error during loading does not leave the focus
            ' handlers disabled.
            ibln_Control_Search = True
            rst_Local = Nothing
            frmAguarde.Close()
            frmAguarde = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Fills only the district, city and UF boxes from the distrito row; when no row matches, the
    ''' boxes keep their values. Unlike Localizar, it shows no wait window and changes neither
    ''' ibln_Control_Search nor idbl_Ctrl_Ids.
    ''' </summary>
    Public Sub Localizar_Distrito(ByVal Id As Double)

        Dim str_SQL As String = String.Empty
        Dim rst_Local As New ADODB.Recordset

        Try

            str_SQL = "SELECT * FROM `dorvolia`.`distrito` WHERE `id` = " & Id

            If classMySQL.Consultar(str_SQL, rst_Local, True, True) Then
                With rst_Local
                    If .State = 1 Then
                        If .RecordCount > 0 Then
                            Txt_Id_Distrito.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Ds_Distrito.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Id_Cidade.Text = IIf(IsDBNull(.Fields("id_cidade").Value), 0, .Fields("id_cidade").Value)
                            Txt_Ds_Cidade.Text = IIf(IsDBNull(.Fields("ds_cidade").Value), "", .Fields("ds_cidade").Value)
                            Txt_Id_Uf.Text = IIf(IsDBNull(.Fields("id_uf").Value), 0, .Fields("id_uf").Value)
                            Txt_Sg_Uf.Text = IIf(IsDBNull(.Fields("sg_uf").Value), "", .Fields("sg_uf").Value)
                            Txt_Ds_Uf.Text = IIf(IsDBNull(.Fields("ds_uf").Value), "", .Fields("ds_uf").Value)

                        End If
                        .Close()
                    End If
                End With
            End If

        Catch ex As Exception

            MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            rst_Local = Nothing
        End Try

    End Sub

End Class
