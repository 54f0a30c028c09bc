' Windows Forms editor for rows of `dorvolia`.`tplogra`, holding sigla, descricao, an ativo flag
' and a padrao flag. Toolbar buttons, and Ctrl shortcuts that click them, drive new, save, delete,
' search, record navigation and mark-as-default. Save, delete and default each run their SQL
' inside START TRANSACTION/COMMIT on classMySQL.dbConnection. Localizar loads every record: it
' builds a SELECT from an id and a navigation mode, fills the fields, and stores the loaded id in
' idbl_Ctrl_Ids. Txt_Id's LostFocus handler compares the typed id with that stored id and reloads
' only when they differ, while ibln_Control_Search mutes the focus handlers during a load.
Imports Modulos

Public Class Frm_Cadastro_Tplogra
    ''' <summary>
    ''' Name of a public method on Owner, called by late binding in FormClosing with this form as
    ''' its single argument; an empty or blank value skips the call.
    ''' </summary>
    Private istr_Method_Exclude_Form_List As String = String.Empty
    ''' <summary>
    ''' SQL condition placed after WHERE in every Localizar query; when it is non-blank, Txt_Id is
    ''' disabled after each load so the user cannot leave that filtered set by typing an id.
    ''' </summary>
    Private istr_Criterion_Owner As String = String.Empty
    ''' <summary>
    ''' Gates the Txt_Id and other-field focus handlers; Localizar sets it False while filling
    ''' fields and the Finally block sets it back to True.
    ''' </summary>
    Private ibln_Control_Search As Boolean = True
    ''' <summary>
    ''' Id last loaded or focused. For example, with 5 loaded, leaving Txt_Id still showing 5 runs
    ''' no query, while typing 7 runs Localizar(7).
    ''' </summary>
    Private idbl_Ctrl_Ids As Double = 0
    ''' <summary>
    ''' Only a positive Id is stored, and it is not loaded here; zero or a negative value leaves
    ''' idbl_Ctrl_Ids at 0.
    ''' </summary>
    Public Sub New(Optional ByVal Method_Exclude_Form_List As String = "", Optional ByVal Id As Double = 0, Optional ByVal Criterion_Owner As String = "")
        MyBase.New()
        InitializeComponent()
        istr_Method_Exclude_Form_List = Method_Exclude_Form_List
        istr_Criterion_Owner = Criterion_Owner
        If Id > 0 Then
            idbl_Ctrl_Ids = Id
        End If
    End Sub
    Private Sub Frm_Cadastro_Tplogra_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Owner Is Nothing Then Icon = Owner.Icon
    End Sub
    Private Sub Frm_Cadastro_Tplogra_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The owner is raised before Dispose, which releases the form as soon as it has closed.
        If Not Owner Is Nothing Then Owner.BringToFront()
        Dispose()
    End Sub
    Private Sub Frm_Cadastro_Tplogra_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Owner Is Nothing Then
            ' CallByName resolves the method name at run time, so the name must match a public
            ' method of the owner that accepts one argument.
            If istr_Method_Exclude_Form_List.Trim.Length > 0 Then CallByName(Owner, istr_Method_Exclude_Form_List, CallType.Method, Me)
        End If
    End Sub
    Private Sub Frm_Cadastro_Tplogra_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.N
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                Case Keys.S
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Salvar.PerformClick()
                Case Keys.E
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Excluir.PerformClick()
                Case Keys.L
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
                Case Keys.I
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Imprimir.PerformClick()
                Case Keys.P
                    e.SuppressKeyPress = True
                    Tsp_Barra_Opcoes_Tsb_Padrao.PerformClick()
                Case Keys.F
                    e.SuppressKeyPress = True
                    ' Ctrl+F, like Escape below, closes the form only while Fechar is enabled;
                    ' otherwise it clicks Novo instead.
                    If Not Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then Tsp_Barra_Opcoes_Tsb_Novo.PerformClick() Else Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                Case Keys.G
                Case Keys.H
                Case Keys.M
                Case Keys.O
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Escape       'Escape
                    e.SuppressKeyPress = True
                    If Not Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then Tsp_Barra_Opcoes_Tsb_Novo.PerformClick() Else Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                Case Keys.Enter        'Enter
                    e.SuppressKeyPress = True
                    ' Enter acts like Tab: forward, tab stops only, into nested containers, and
                    ' without wrapping past the last control.
                    SelectNextControl(ActiveControl, True, True, True, False)
            End Select
        End If
    End Sub
    Private Sub Tsp_Barra_Opcoes_Tsb_Fechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Fechar.Click
        Close()
    End Sub
    Private Sub Tsp_Barra_Opcoes_Tsb_Novo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Novo.Click
        Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Novo.Text)
        ' The mnemonic "&" is stripped and case ignored, so "&Novo" becomes "novo" and focus goes
        ' to Txt_Id; any other label on this button sends focus to Txt_Sigla.
        If sender.Text.ToString.ToLower.Replace("&", "") = "novo" Then
            If Txt_Id.Enabled Then Txt_Id.Focus()
        Else
            If Txt_Sigla.Enabled Then Txt_Sigla.Focus()
        End If
    End Sub
    Private Sub Tsp_Barra_Opcoes_Tsb_Salvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Salvar.Click
        ' A non-numeric Txt_Id is passed as 0, which makes Salvar insert a new row rather than
        ' update one.
        If Salvar(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)) Then Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Salvar.Text)
    End Sub
    Private Sub Tsp_Barra_Opcoes_Tsb_Excluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Excluir.Click
        ' Excluir runs only for a numeric id above zero, so a blank or "0" form never issues the
        ' UPDATE.
        If IsNumeric(Txt_Id.Text) Then
            If CDbl(Txt_Id.Text) > 0 Then
                If Excluir(CDbl(Txt_Id.Text)) Then Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Excluir.Text)
            End If
        End If
    End Sub
    Private Sub Tsp_Barra_Opcoes_Tsb_Localizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Localizar.Click
        ' The search window receives this form as owner and "Localizar" as the owner's method
        ' name, plus the table, sort order, column captions (each paired with a letter code) and
        ' the column names used to filter.
        With New Frm_Pesquisa_Simples
            .pstr_Name_Title_Window = "Pesquisar Tipos de lougradouros"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar"
            .pstr_Table_Name = "`dorvolia`.`tplogra`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sigla` ASC"
            .pstr_Group_By = ""
            .pstr_Columns_Friends = {{"Código", "D"}, {"Sigla", "C"}, {"Descrição", "E"}}
            .pstr_Columns_Names = {"`id`", "`sigla`", "`descricao`"}
            .pstr_Column_Filters = {"`id`", "`sigla`", "`descricao`"}
            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False
            .Show(Me)
        End With
    End Sub
    Private Sub Tsp_Barra_Opcoes_Tsb_Navega_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Primeiro.Click, Tsp_Barra_Opcoes_Tsb_Anterior.Click, Tsp_Barra_Opcoes_Tsb_Proximo.Click, Tsp_Barra_Opcoes_Tsb_Ultimo.Click
        ' One handler serves four buttons and chooses the mode from the lowercased control Name.
        ' For Previous a non-numeric id becomes 1 (query id < 1), and for Next it becomes 0 (query
        ' id > 0); First and Last pass 0, which their queries never use.
        Dim str_Nome_Botao As String = sender.Name.ToString.ToLower
        If str_Nome_Botao.Contains("primeiro") Then
            Localizar(0, "First")
        ElseIf str_Nome_Botao.Contains("anterior") Then
            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 1)), "Previous")
        ElseIf str_Nome_Botao.Contains("proximo") Then
            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)), "Next")
        ElseIf str_Nome_Botao.Contains("ultimo") Then
            Localizar(0, "Last")
        End If
        str_Nome_Botao = Nothing
    End Sub
    Private Sub Tsp_Barra_Opcoes_Tsb_Padrao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Padrao.Click
        If IsNumeric(Txt_Id.Text) Then
            ' Padrao is only called for a numeric id above zero.
            If Convert.ToDouble(Txt_Id.Text) > 0 Then Padrao(Convert.ToDouble(Txt_Id.Text))
        End If
    End Sub
    Private Sub Txt_Id_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id.LostFocus
        If ibln_Control_Search Then
            ' A positive id that differs from the one recorded on GotFocus triggers a load. A
            ' blank box becomes "0", and any other non-positive text is left as typed.
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then Localizar(Convert.ToDouble(sender.Text))
            ElseIf sender.Text.ToString.Trim.Length = 0 Then
                sender.Text = "0"
            End If
        End If
    End Sub
    Private Sub Txt_Id_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id.GotFocus
        If ibln_Control_Search Then
            sender.SelectAll()
            ' Records the id present when focus arrives, for LostFocus to compare against.
            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(sender.Text), sender.Text, 0))
        End If
    End Sub
    Private Sub Txt_Id_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Id.KeyPress
        Mod_Auxiliar.Integer_Only(e.KeyChar)
    End Sub
    Private Sub Txt_Id_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id.KeyDown
        ' F3 inside Txt_Id opens the search window.
        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()
        End If
    End Sub
    Private Sub Other_Fields_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Sigla.GotFocus, Txt_Descricao.GotFocus
        If ibln_Control_Search Then sender.SelectAll()
    End Sub
    ''' <summary>
    ''' Clears padrao on every flagged row and then sets it on Id, both in one transaction, so after
    ''' COMMIT only that id is flagged. If Id matches no row, no row stays flagged.
    ''' </summary>
    Private Sub Padrao(ByVal Id As Double)
        Dim str_Comando_Sql As String = String.Empty, obj_registros_afetados As Object
        Try
            classMySQL.dbConnection.Execute("START TRANSACTION")
            str_Comando_Sql = "UPDATE `dorvolia`.`tplogra` SET `padrao` = 0 WHERE `padrao` = 1"
            classMySQL.dbConnection.Execute(str_Comando_Sql, obj_registros_afetados)
            str_Comando_Sql = "UPDATE `dorvolia`.`tplogra` SET `padrao` = 1 WHERE `id` = " & Id
            classMySQL.dbConnection.Execute(str_Comando_Sql, obj_registros_afetados)
            classMySQL.dbConnection.Execute("COMMIT")
        Catch obj_exception As Exception
            With classMySQL.dbConnection
                ' ROLLBACK runs only when the connection reports errors; otherwise the .NET
                ' exception message is shown.
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors.Item(.Errors.Count - 1).Description.ToString, classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    .Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & obj_exception.Message, classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
        End Try
    End Sub
    ''' <summary>
    ''' Soft delete: the row stays in the table with ativo = 0. The function result defaults to
    ''' False and becomes True only after COMMIT.
    ''' </summary>
    Private Function Excluir(ByVal Id As Double) As Boolean
        Dim str_Comando_Sql As String = String.Empty, obj_registros_afetados As Object
        Try
            classMySQL.dbConnection.Execute("START TRANSACTION")
            str_Comando_Sql = "UPDATE `dorvolia`.`tplogra` SET `ativo` = 0 WHERE `id` = " & Id
            classMySQL.dbConnection.Execute(str_Comando_Sql, obj_registros_afetados)
            classMySQL.dbConnection.Execute("COMMIT")
            Excluir = True
        Catch obj_exception As Exception
            With classMySQL.dbConnection
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors.Item(.Errors.Count - 1).Description.ToString, classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    .Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & obj_exception.Message, classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
            Return False
        End Try
    End Function
    Private Overloads Function Salvar(ByVal Id As Double) As Boolean
        Dim str_Comando_Sql As String = String.Empty, dbl_True_Id As Double = 0, obj_registros_afetados As Object
        Try
            ' MySQL accepts SET syntax for both statements. Id 0 gives "INSERT INTO
            ' `dorvolia`.`tplogra` SET `sigla` = '...', `descricao` = '...', `ativo` = 1", and Id
            ' 9 gives the same as an UPDATE ending in " WHERE `id` = 9". Both write ativo = 1, so
            ' saving also reactivates a deleted row.
            str_Comando_Sql = IIf(Id > 0, "UPDATE ", "INSERT INTO ") & _
                        "`dorvolia`.`tplogra` SET " & _
                        "  `sigla` = '" & classPrincipal.SetStringMySql(Txt_Sigla.Text) & "'" & _
                        ", `descricao` = '" & classPrincipal.SetStringMySql(Txt_Descricao.Text) & "'" & _
                        ", `ativo` = 1" & IIf(Id > 0, " WHERE `id` = " & Id, "")
            classMySQL.dbConnection.Execute("START TRANSACTION")
            classMySQL.dbConnection.Execute(str_Comando_Sql, obj_registros_afetados)
            ' The new id is read before COMMIT and written into Txt_Id, so the form shows the
            ' inserted record's id afterwards.
            If Id = 0 Then Txt_Id.Text = Get_Last_Insert_ID("`tplogra`", "`dorvolia`")
            classMySQL.dbConnection.Execute("COMMIT")
            MessageBox.Show("Registro salvo com sucesso.", classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch obj_exception As Exception
            With classMySQL.dbConnection
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors.Item(.Errors.Count - 1).Description.ToString, classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    .Execute("ROLLBACK")
                Else
                    MessageBox.Show("Erro: " & obj_exception.Message, classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End With
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Modes: "Geral" matches the exact id; "Previous" and "Next" fetch the nearest lower or higher
    ''' id with LIMIT 1; "First" and "Last" ignore Id. Any other string falls through to no id
    ''' filter and ORDER BY id ASC without a limit.
    ''' </summary>
    Public Overloads Sub Localizar(ByVal Id As Double, Optional ByVal Navigate_Type As String = "Geral")
        Dim strsql As String = String.Empty, rst As New ADODB.Recordset
        ' The waiting window is closed in Finally, whether or not the load succeeds.
        Dim Frm_Waiting As Frm_Aguarde = New Frm_Aguarde("Aguarde! Carregando: " & Text)
        Frm_Waiting.Show(Me)
        Try
            ' Turns off the Txt_Id focus handlers, so filling the fields or calling Focus here
            ' cannot start a nested Localizar. They are turned back on after the load, or after an
            ' exception once the message is shown.
            ibln_Control_Search = False
            strsql = "SELECT * FROM `dorvolia`.`tplogra` " & IIf(istr_Criterion_Owner.Trim.Length > 0, " WHERE " & istr_Criterion_Owner, "")
            ' With no owner criterion, Next from 5 builds "... WHERE `id`  > 5 ORDER BY `id` ASC
            ' LIMIT 0, 1", returning the next existing id even across gaps.
            If Navigate_Type = "Previous" Or Navigate_Type = "Geral" Or Navigate_Type = "Next" Then strsql &= IIf(istr_Criterion_Owner.Trim.Length > 0, " AND ", " WHERE ") & "`id` " & IIf(Navigate_Type = "Previous", " < ", IIf(Navigate_Type = "Next", " > ", " = ")) & Id
            If Navigate_Type = "Previous" Or Navigate_Type = "Last" Then
                strsql += " ORDER BY `id` DESC" & _
                          " LIMIT 0, 1"
            ElseIf Navigate_Type = "Next" Or Navigate_Type = "First" Then
                strsql += " ORDER BY `id` ASC" & _
                          " LIMIT 0, 1"
            Else
                strsql += " ORDER BY `id` ASC"
            End If
            ' Only "Geral" clears the form first, so a navigation step that finds nothing leaves
            ' the current record on screen.
            If Navigate_Type = "Geral" Then Mod_Auxiliar.Form_Clear(Me)
            If classMySQL.Consultar(strsql, rst) Then
                With rst
                    ' State 1 is ADO's open state; a closed recordset is neither read nor closed.
                    If .State = 1 Then
                        If .RecordCount > 0 Then
                            ' Only the first row of the recordset is read; DBNull values fall back
                            ' to 0, "" or False.
                            Txt_Id.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Sigla.Text = IIf(IsDBNull(.Fields("sigla").Value), "", .Fields("sigla").Value)
                            Txt_Descricao.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Chk_Ativo.Checked = IIf(IsDBNull(.Fields("ativo").Value), False, .Fields("ativo").Value)
                            If IsDBNull(.Fields("data_hora_usuario").Value) Then
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Não houve movimentação"
                            Else
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Usuário: " & IIf(IsDBNull(.Fields("ds_usuario").Value), "", .Fields("ds_usuario").Value) & " "
                                ' Timestamp shown as dd/MM/yyyy HH:mm:ss after the user name.
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text += "Data/Hora: " & Format(Convert.ToDateTime(IIf(IsDBNull(.Fields("data_hora_usuario").Value), "1900-01-01 00:00:00", .Fields("data_hora_usuario").Value)), "dd/MM/yyyy HH:mm:ss")
                            End If
                            ' Syncing idbl_Ctrl_Ids with the loaded id stops the next LostFocus on
                            ' Txt_Id from reloading the same record.
                            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0))
                        Else
                            ' An exact-id miss resets Txt_Id to 0 and refocuses it; the focus
                            ' handlers are muted at this point, so this does not start a nested
                            ' Localizar.
                            If Txt_Id.Enabled AndAlso Navigate_Type = "Geral" Then
                                Txt_Id.Text = 0
                                Txt_Id.Focus()
                            End If
                        End If
                        .Close()
                    End If
                End With
            End If
            ' Runs whether or not a row was found, passing the Localizar button's text to the
            ' shared toolbar routine.
            Mod_Auxiliar.Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Localizar.Text)
            If istr_Criterion_Owner.Trim.Length > 0 Then Txt_Id.Enabled = False
        Catch obj_excecao As Exception
            MessageBox.Show("Erro: " & obj_excecao.Message, classPrincipal.strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restored in Finally so the Txt_Id handlers work again after a failed query as well.
            ibln_Control_Search = True
            rst = Nothing
            Frm_Waiting.Close()
            Frm_Waiting = Nothing
        End Try
    End Sub
End Class
