' Edits rows of the `dorvolia`.`uf` table one at a time. Localizar loads a row into the text
' boxes, either by exact id or as the first, last, previous or next row. It is called from the
' constructor, the Txt_Id focus handlers and the navigation buttons, and its name is handed to the
' search form. Salvar inserts or updates through a parameterized command, Excluir clears `ativo`
' instead of deleting, and Padrao moves the single `padrao` flag. The fields ibln_Control_Search
' and idbl_Ctrl_Ids are shared between Localizar and the Txt_Id focus handlers, so that filling
' the controls or refocusing an unchanged id does not start another load.
Imports Modulos

Public Class Frm_Cadastro_Uf
    ''' <summary>
    ''' Name of a public method on Owner that FormClosing calls by late binding, passing this form
    ''' as its argument. An empty or blank value means no call is made.
    ''' </summary>
    Private istr_Method_Exclude_Form_List As String = String.Empty
    ''' <summary>
    ''' SQL condition that Localizar adds to every query. When it is not blank, Txt_Id is disabled
    ''' after each load so the user cannot type an id outside the filtered set.
    ''' </summary>
    Private istr_Criterion_Owner As String = String.Empty
    ''' <summary>
    ''' Gate read by the focus handlers of Txt_Id, Txt_Sigla and Txt_Descricao. Localizar sets it to
    ''' False while it fills controls, and its Finally block sets it back to True.
    ''' </summary>
    Private ibln_Control_Search As Boolean = True
    ''' <summary>
    ''' Id of the record last loaded, or the id shown when Txt_Id last got focus. Txt_Id_LostFocus
    ''' compares the typed id with it and reloads only when they differ.
    ''' </summary>
    Private idbl_Ctrl_Ids As Double = 0

    Public Sub New(Optional ByVal Method_Exclude_Form_List As String = "", _
                   Optional ByVal Id As Double = 0, _
                   Optional ByVal Criterion_Owner As String = "")
        InitializeComponent()
        istr_Method_Exclude_Form_List = Method_Exclude_Form_List
        istr_Criterion_Owner = Criterion_Owner
        ' Both fields are stored before this block because Localizar reads istr_Criterion_Owner
        ' while building its query. With Id 0 or less the form opens empty and no query runs.
        If Id > 0 Then
            idbl_Ctrl_Ids = Id
            Localizar(Id)
            Rule_Inicialize_Tools_Bars_Criterion_Onwer(Tsp_Barra_Opcoes, istr_Criterion_Owner)
        End If
    End Sub

    Private Sub Frm_Cadastro_Uf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Owner Is Nothing Then
            ' When the form is shown with an owner, it takes the owner's icon.
            Icon = Owner.Icon
        End If
    End Sub

    Private Sub Frm_Cadastro_Uf_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not Owner Is Nothing Then
            Owner.BringToFront()
        End If
        ' The form is disposed once it has closed, after the owner has been brought to the front.
        Dispose()
    End Sub

    Private Sub Frm_Cadastro_Uf_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Owner Is Nothing Then
            If istr_Method_Exclude_Form_List.Trim.Length > 0 Then
                ' CallByName resolves the method at run time. If the owner has no public method
                ' with this name taking one argument, it throws here during closing.
                CallByName(Owner, istr_Method_Exclude_Form_List, CallType.Method, Me)
            End If
        End If
    End Sub

    Private Sub Frm_Cadastro_Uf_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Ctrl shortcuts act through PerformClick on the toolbar buttons, so they run exactly the
        ' same handlers as a mouse click.
        If e.Control Then
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.E
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Excluir.PerformClick()
                Case System.Windows.Forms.Keys.F
                    e.SuppressKeyPress = True
                    ' When Fechar is disabled, Ctrl+F clicks Novo instead. Escape below follows
                    ' the same rule.
                    If Tsp_Barra_Opcoes_Tsb_Fechar.Enabled = False Then
                        Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                    Else
                        Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                    End If
                Case System.Windows.Forms.Keys.G
                Case System.Windows.Forms.Keys.H
                Case System.Windows.Forms.Keys.I
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Imprimir.PerformClick()
                Case System.Windows.Forms.Keys.L
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
                Case System.Windows.Forms.Keys.M
                Case System.Windows.Forms.Keys.N
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                Case System.Windows.Forms.Keys.O
                Case System.Windows.Forms.Keys.P
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Padrao.PerformClick()
                Case System.Windows.Forms.Keys.S
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Salvar.PerformClick()
            End Select
        Else
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Escape
                    e.SuppressKeyPress = True
                    If Not Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then
                        Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                    Else
                        Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                    End If
                Case System.Windows.Forms.Keys.Return
                    e.SuppressKeyPress = True
                    ' Enter moves focus to the next tab stop and wraps at the end, behaving like
                    ' Tab.
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
            End Select
        End If
    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Fechar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Fechar.Click
        Close()
    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Novo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Novo.Click
        ' The caption is checked only after the shared toolbar routine has run. If that routine
        ' renames the button, the branch below sees the new caption.
        Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Novo.Text)
        ' The caption is compared after lowercasing and removing the accelerator ampersand, so
        ' "&Novo" becomes "novo" and focus goes to Txt_Id. Any other caption sends focus to
        ' Txt_Sigla.
        If sender.Text.ToString.ToLower.Replace("&", "") = "novo" Then
            If Txt_Id.Enabled Then
                Txt_Id.Focus()
            End If
        Else
            If Txt_Sigla.Enabled Then
                Txt_Sigla.Focus()
            End If
        End If
    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Salvar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Salvar.Click
        ' A non-numeric id is passed as 0, which makes Salvar build an INSERT. The toolbar is
        ' reset only when the save succeeds.
        If Salvar(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)) Then
            Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Salvar.Text)
        End If
    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Excluir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Excluir.Click
        ' Nothing happens unless Txt_Id holds a number above zero. The toolbar is reset only after
        ' Excluir commits.
        If IsNumeric(Txt_Id.Text) Then
            If CDbl(Txt_Id.Text) > 0 Then
                If Excluir(CDbl(Txt_Id.Text)) Then
                    Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Excluir.Text)
                End If
            End If
        End If
    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Localizar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Localizar.Click
        ' The search window is not modal. It receives this form and the method name "Localizar",
        ' the same public loader used by navigation and the constructor.
        Dim Frm_Pesquisa_Simples As New Frm_Pesquisa_Simples
        With Frm_Pesquisa_Simples
            .pstr_Name_Title_Window = "Pesquisar Unidade Federativa"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar"
            .pstr_Table_Name = "`dorvolia`.`uf`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sigla` ASC"
            .pstr_Group_By = ""
            ' These three arrays are parallel by index: "Código" pairs with `id`, "Sigla" with
            ' `sigla`, and so on. When a column is added, all three must keep the same order and
            ' length.
            .pstr_Columns_Friends = {{"Código", "D"}, {"Sigla", "C"}, {"Descrição", "E"}, {"Ini", "C"}, {"Fim", "C"}, {"Ibge", "C"}}
            .pstr_Columns_Names = {"`id`", "`sigla`", "`descricao`", "`cep_ini`", "`cep_fim`", "`ibge`"}
            .pstr_Column_Filters = {"`id`", "`sigla`", "`descricao`", "`cep_ini`", "`cep_fim`", "`ibge`"}
            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False
            .Show(Me)
        End With
    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Navega_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
            Tsp_Barra_Opcoes_Tsb_Ultimo.Click, _
            Tsp_Barra_Opcoes_Tsb_Proximo.Click, _
            Tsp_Barra_Opcoes_Tsb_Primeiro.Click, _
            Tsp_Barra_Opcoes_Tsb_Anterior.Click
        ' The action is chosen by a word in the clicked button's Name, not by its caption.
        Dim lstr_Opcao As String = sender.Name.ToString.ToLower
        If lstr_Opcao.Contains("primeiro") Then
            Localizar(0, "First")
        ElseIf lstr_Opcao.Contains("anterior") Then
            ' A non-numeric id becomes 1 for Previous, so the query asks for `id` < 1. A
            ' non-numeric id becomes 0 for Next, so `id` > 0 returns the lowest id. For example,
            ' with Txt_Id "12", Next finds the smallest id above 12.
            Localizar(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 1), "Previous")
        ElseIf lstr_Opcao.Contains("proximo") Then
            Localizar(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0), "Next")
        ElseIf lstr_Opcao.Contains("ultimo") Then
            Localizar(0, "Last")
        End If
        lstr_Opcao = Nothing
    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Padrao_Click(sender As System.Object, e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Padrao.Click
        ' Padrao runs only for a numeric id above zero. It has no return value, and the toolbar is
        ' not touched.
        If IsNumeric(Txt_Id.Text) Then
            If CDbl(Txt_Id.Text) > 0 Then
                Padrao(CDbl(Txt_Id.Text))
            End If
        End If
    End Sub

    Private Sub Txt_Id_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Id.LostFocus
        If ibln_Control_Search Then
            ' A positive id that differs from the one seen on GotFocus triggers a load. A blank
            ' box becomes "0". Zero, negative or non-numeric text is left as typed.
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                If idbl_Ctrl_Ids <> CDbl(sender.text) Then
                    Localizar(CDbl(sender.Text))
                End If
            Else
                If sender.Text.ToString.Trim.Length = 0 Then
                    sender.Text = "0"
                End If
            End If
        End If
    End Sub

    Private Sub Txt_Id_GotFocus(sender As System.Object, e As System.EventArgs) Handles Txt_Id.GotFocus
        If ibln_Control_Search Then
            sender.SelectAll()
            ' The current id is recorded here. If the user focuses "5", leaves it as "5" and tabs
            ' out, LostFocus skips the reload.
            idbl_Ctrl_Ids = IIf(IsNumeric(sender.Text), sender.Text, 0)
        End If
    End Sub

    Private Sub Txt_Id_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Id.KeyPress
        Integer_Only(e.KeyChar, Chr(0))
    End Sub

    Private Sub Txt_Id_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id.KeyDown
        ' F3 in the id box opens the search window through the Localizar button.
        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
        End If
    End Sub

    Private Sub Other_Fields_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Sigla.GotFocus, _
                                                                                            Txt_Descricao.GotFocus
        ' Select-all is skipped while Localizar is filling the form.
        If ibln_Control_Search Then
            sender.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' The flag is cleared on every flagged row before it is set on the chosen row. Reversing the
    ''' two updates would clear the new flag as well. Both updates run inside one transaction, so
    ''' after COMMIT at most one row keeps `padrao` = 1.
    ''' </summary>
    Private Sub Padrao(ByVal Id As Double)
        Dim lstr_Sql As String = String.Empty

        Try
            dbConnection.Execute("START TRANSACTION")
            lstr_Sql = "UPDATE `dorvolia`.`uf` SET `padrao` = 0 WHERE `padrao` = 1"
            dbConnection.Execute(lstr_Sql)
            lstr_Sql = "UPDATE `dorvolia`.`uf` SET `padrao` = 1 WHERE `id` = " & Id
            dbConnection.Execute(lstr_Sql)
            dbConnection.Execute("COMMIT")
        Catch excecao As Exception
            With dbConnection
                ' ROLLBACK is issued only when the connection lists provider errors, and the last
                ' one is shown. Otherwise only the exception message appears.
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    dbConnection.Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & excecao.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        End Try
    End Sub

    ''' <summary>
    ''' Deletion only sets `ativo` to 0. The row stays, so Localizar can still load it, and
    ''' Chk_Ativo then shows unchecked. Returns True once COMMIT has run, and False after any
    ''' exception.
    ''' </summary>
    Private Function Excluir(ByVal Id As Double) As Boolean
        Dim lstr_Sql As String = String.Empty
        Try
            dbConnection.Execute("START TRANSACTION")
            lstr_Sql = "UPDATE `dorvolia`.`uf` SET `ativo` = 0 WHERE `id` = " & Id
            dbConnection.Execute(lstr_Sql)
            dbConnection.Execute("COMMIT")
            Excluir = True
        Catch excecao As Exception
            With dbConnection
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    dbConnection.Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & excecao.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
            Excluir = False
        End Try
    End Function

    Private Function Salvar(ByVal Id As Double) As Boolean
        Dim lstr_Sql As String = String.Empty
        Dim ldbl_Id_Retorno As Double = 0
        Dim lCmd_Command As New ADODB.Command
        Try
            ' The same SET list serves both statements. For example, Id 0 gives "INSERT INTO
            ' `dorvolia`.`uf` SET `sigla` = ?, …, `ativo` = 1" with five placeholders. Id 7 gives
            ' an UPDATE with a sixth placeholder in " WHERE `id` = ?". `ativo` is always written
            ' as 1, so saving a deactivated row makes it active again.
            lstr_Sql = IIf(Id > 0, "UPDATE ", "INSERT INTO ") & _
                       "`dorvolia`.`uf` SET " & _
                       "  `sigla` = ?" & _
                       ", `descricao` = ?" & _
                       ", `ibge` = ?" & _
                       ", `cep_ini` = ?" & _
                       ", `cep_fim` = ?" & _
                       ", `ativo` = 1" & _
                       IIf(Id > 0, " WHERE `id` = ?", "")

            lCmd_Command.ActiveConnection = dbConnection
            lCmd_Command.CommandType = ADODB.CommandTypeEnum.adCmdText
            lCmd_Command.CommandText = lstr_Sql
            ' The placeholders are positional, so parameters must be appended in the same order as
            ' the `?` marks in the SQL, with id last.
            lCmd_Command.Parameters.Append(lCmd_Command.CreateParameter("sigla", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Txt_Sigla.Text))
            lCmd_Command.Parameters.Append(lCmd_Command.CreateParameter("descricao", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Txt_Descricao.Text))
            ' Non-numeric IBGE or CEP text is stored as 0 rather than failing the conversion.
            lCmd_Command.Parameters.Append(lCmd_Command.CreateParameter("ibge", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CDbl(IIf(IsNumeric(Txt_Ibge.Text), Txt_Ibge.Text, 0))))
            lCmd_Command.Parameters.Append(lCmd_Command.CreateParameter("cep_ini", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CDbl(IIf(IsNumeric(Txt_Cep_Ini.Text), Txt_Cep_Ini.Text, 0))))
            lCmd_Command.Parameters.Append(lCmd_Command.CreateParameter("cep_fim", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CDbl(IIf(IsNumeric(Txt_Cep_Fim.Text), Txt_Cep_Fim.Text, 0))))
            If Id > 0 Then
                lCmd_Command.Parameters.Append(lCmd_Command.CreateParameter("id", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , Id))
            End If

            dbConnection.Execute("START TRANSACTION")
            lCmd_Command.Execute()
            If Id = 0 Then
                ' The new id is read before COMMIT, inside the same transaction on dbConnection,
                ' and is written back into Txt_Id. A later Save then becomes an UPDATE of this
                ' row.
                Txt_Id.text = Get_Last_Insert_ID("`uf`", "`dorvolia`")
            End If
            dbConnection.Execute("COMMIT")
            MessageBox.Show("Registro salvo com sucesso.", strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Salvar = True
        Catch excecao As Exception
            With dbConnection
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    dbConnection.Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & excecao.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
            Salvar = False
        End Try
    End Function

    ''' <summary>
    ''' Navigate_Type selects the query. "Geral" finds the exact id, "Previous" and "Next" find the
    ''' nearest id below or above, and "First" and "Last" ignore Id. Any other value adds no id
    ''' condition and returns every row in ascending order, and only the first row is shown.
    ''' </summary>
    Public Sub Localizar(ByVal Id As Double, Optional ByVal Navigate_Type As String = "Geral")
        Dim lstr_Sql As String = String.Empty
        Dim lRst_Recordset As New ADODB.Recordset
        Dim Frm_Aguarde As New Frm_Aguarde("Aguarde! Carregando: " & Text)
        Frm_Aguarde.Show(Me)

        Try
            ' Turns off the GotFocus and LostFocus handlers of Txt_Id while fields are being
            ' filled. Without it, moving focus during the load would start another search. It is
            ' set back on in Finally.
            ibln_Control_Search = False

            lstr_Sql = "SELECT * FROM `dorvolia`.`uf` " & _
                        IIf(istr_Criterion_Owner.Trim.Length > 0, " WHERE " & istr_Criterion_Owner, "")

            ' The id condition is joined with AND after the owner criterion, or starts the WHERE
            ' clause. For example, Previous with Id 12 and no criterion gives "SELECT * FROM
            ' `dorvolia`.`uf`  WHERE `id`  < 12 ORDER BY `id` DESC LIMIT 0, 1".
            If Navigate_Type = "Previous" Or Navigate_Type = "Geral" Or Navigate_Type = "Next" Then
                lstr_Sql &= IIf(istr_Criterion_Owner.Trim.Length > 0, " AND ", " WHERE ")
                lstr_Sql &= "`id` " & IIf(Navigate_Type = "Previous", " < ", IIf(Navigate_Type = "Next", " > ", " = ")) & Id
            End If

            ' Descending order with one row gives the largest id below Id for Previous, and the
            ' highest id for Last. Ascending order does the same for Next and First.
            If Navigate_Type = "Previous" Or Navigate_Type = "Last" Then
                lstr_Sql &= " ORDER BY `id` DESC LIMIT 0, 1"
            ElseIf Navigate_Type = "Next" Or Navigate_Type = "First" Then
                lstr_Sql &= " ORDER BY `id` ASC LIMIT 0, 1"
            Else
                lstr_Sql &= " ORDER BY `id` ASC"
            End If

            ' Only an exact-id search clears the form first. A navigation step that finds nothing
            ' leaves the current record on screen.
            If Navigate_Type = "Geral" Then
                Form_Clear(Me)
            End If

            If Consultar(lstr_Sql, lRst_Recordset, True, True) Then
                With lRst_Recordset
                    If .State = 1 Then
                        If .RecordCount > 0 Then
                            ' NULL numeric columns are shown as 0, and NULL text columns as empty.
                            Txt_Id.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Sigla.Text = IIf(IsDBNull(.Fields("sigla").Value), "", .Fields("sigla").Value)
                            Txt_Descricao.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Ibge.Text = IIf(IsDBNull(.Fields("ibge").Value), 0, .Fields("ibge").Value)
                            Txt_Cep_Ini.Text = IIf(IsDBNull(.Fields("cep_ini").Value), 0, .Fields("cep_ini").Value)
                            Txt_Cep_Fim.Text = IIf(IsDBNull(.Fields("cep_fim").Value), 0, .Fields("cep_fim").Value)
                            Chk_Ativo.Checked = IIf(IsDBNull(.Fields("ativo").Value), False, .Fields("ativo").Value)
                            ' The status bar shows the user and time only when `data_hora_usuario`
                            ' is set. Otherwise it shows a fixed text.
                            If IsDBNull(.Fields("data_hora_usuario").Value) Then
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Não houve movimentação"
                            Else
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Usuário: " & IIf(IsDBNull(.Fields("ds_usuario").Value), "", .Fields("ds_usuario").Value) & " "
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text &= "Data/Hora: " & Format(CDate(IIf(IsDBNull(.Fields("data_hora_usuario").Value), "1900-01-01 00:00:00", .Fields("data_hora_usuario").Value)), "dd/MM/yyyy HH:mm:ss")
                            End If
                            ' The loaded id is remembered, so leaving Txt_Id without changing it
                            ' does not reload.
                            idbl_Ctrl_Ids = IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)
                        Else
                            ' When an exact-id search finds nothing, Txt_Id is reset to 0 and
                            ' focused. Its GotFocus handler does nothing here because the gate is
                            ' still off.
                            If Txt_Id.Enabled AndAlso Navigate_Type = "Geral" Then
                                Txt_Id.Text = 0
                                Txt_Id.Focus()
                            End If
                        End If
                        .Close()
                    End If
                End With
            End If
            ' The toolbar is reset with the Localizar caption whether or not a row was found.
            Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Localizar.Text)
            If istr_Criterion_Owner.Trim.Length > 0 Then
                Txt_Id.Enabled = False
            End If
        Catch excecao As Exception
            MessageBox.Show("Erro: " & excecao.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The gate is restored and the wait window closed even when the load throws. Without
            ' this, the Txt_Id focus handlers would stay disabled.
            ibln_Control_Search = True
            lRst_Recordset = Nothing
            Frm_Aguarde.Close()
            Frm_Aguarde = Nothing
        End Try
    End Sub
End Class
