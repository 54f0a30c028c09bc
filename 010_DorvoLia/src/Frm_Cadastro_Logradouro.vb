' Edits rows of `dorvolia`.`logradouro` through text boxes, turning toolbar clicks and keyboard
' shortcuts into SQL run on classMySQL.dbConnection, and wraps each write in START TRANSACTION and
' COMMIT. Records are loaded by id or through Frm_Pesquisa_Simples pop-ups. Each pop-up is given
' this form and the name of one of its public Id-taking methods: Localizar, Localizar_Tplogra or
' Localizar_Bairro. Two fields tie the focus handlers to those lookups. ibln_Control_Search is
' cleared while Localizar fills the boxes, so focus events do nothing then. idbl_Ctrl_Ids keeps
' the id a box had on entry, so leaving the box starts a lookup only when the number changed. An
' optional SQL condition given to the constructor narrows every query Localizar builds.
Imports Modulos

''' <summary>
''' Form for a street register record. It loads, saves, deactivates and pages through rows of
''' `dorvolia`.`logradouro`, and it can mark one street as the default of its neighbourhood.
''' </summary>
Public Class Frm_Cadastro_Logradouro
#Region "Declarações de Variavéis Privadas"
    ''' <summary>
    ''' Name of a method on Owner that FormClosing invokes by late binding, with this form as the
    ''' only argument; an empty or blank value means no call is made.
    ''' </summary>
    Private istr_Method_Exclude_Form_List As String = String.Empty
    ''' <summary>
    ''' Raw SQL condition placed after WHERE in every query Localizar builds, with the id test
    ''' joined to it by AND; while it is non-blank, Txt_Id is disabled after each load.
    ''' </summary>
    Private istr_Criterion_Owner As String = String.Empty
    ''' <summary>
    ''' False only while Localizar runs, so the GotFocus and LostFocus handlers neither select text
    ''' nor start lookups while boxes are being filled; Localizar's Finally sets it back even after
    ''' an error.
    ''' </summary>
    Private ibln_Control_Search As Boolean = True   'Controla Disparar Pesquisa nos 
    ''' <summary>
    ''' Holds the numeric value an id box had when it got focus, or the id Localizar last loaded;
    ''' the LostFocus handlers compare against it to skip a lookup when the number is unchanged. One
    ''' field serves three boxes, which works because a box's GotFocus runs before its own
    ''' LostFocus.
    ''' </summary>
    Private idbl_Ctrl_Ids As Double = 0             'Controla Disparar Pesquisa nos 
#End Region

#Region "Construtor e Formulário"
    ''' <summary>
    ''' InitializeComponent has to run first, since Localizar writes into the designer's text boxes.
    ''' With a positive Id the record is loaded here, before the form is shown, and the toolbar
    ''' routine receives the restriction; with Id 0 or below neither call is made.
    ''' </summary>
    Public Sub New(Optional ByVal Method_Exclude_Form_List As String = "", _
                   Optional ByVal Id As Double = 0, _
                   Optional ByVal Criterion_Owner As String = "")

        ' Esta chamada é exigida pelo Windows Form Designer.
        Me.InitializeComponent()

        ' Adicione qualquer inicialização após a chamada InitializeComponent().
        Me.istr_Method_Exclude_Form_List = Method_Exclude_Form_List
        ' Stored before the Id check because Localizar reads it when building its WHERE clause.
        istr_Criterion_Owner = Criterion_Owner

        If Id > 0 Then
            ' Seeded with the requested id; Localizar replaces it with the loaded row's id when a
            ' row is found.
            idbl_Ctrl_Ids = Id
            Me.Localizar(Id)
            Rule_Inicialize_Tools_Bars_Criterion_Onwer(Me.Tsp_Barra_Opcoes, istr_Criterion_Owner)
        End If

    End Sub

    ''' <summary>
    ''' The form takes its owner's icon; shown without an owner it keeps its own.
    ''' </summary>
    Private Sub Frm_Cadastro_Logradouro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Me.Owner Is Nothing Then
            Me.Icon = Me.Owner.Icon
        End If
    End Sub

    ''' <summary>
    ''' Runs once the close has gone through: the owner is brought back to the front and this
    ''' instance is disposed, so it cannot be shown again.
    ''' </summary>
    Private Sub Frm_Cadastro_Logradouro_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not Me.Owner Is Nothing Then
            Me.Owner.BringToFront()
        End If

        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Runs on each close request, before FormClosed. CallByName resolves
    ''' istr_Method_Exclude_Form_List on the owner at run time and passes this form, so the owner
    ''' needs a public method of that name that accepts this form as its argument, or the call
    ''' raises an exception here.
    ''' </summary>
    Private Sub Frm_Cadastro_Logradouro_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Me.Owner Is Nothing Then
            If Me.istr_Method_Exclude_Form_List.Trim.Length > 0 Then
                CallByName(Me.Owner, Me.istr_Method_Exclude_Form_List, CallType.Method, Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A form-level KeyDown sees keys aimed at a focused child control only when the form's
    ''' KeyPreview is on. Ctrl combinations are routed to toolbar buttons through PerformClick, so
    ''' the same Click handlers run as for a mouse click.
    ''' </summary>
    Private Sub Frm_Cadastro_Logradouro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.Control Then

            '**
            'Bloco de atalhos com a tecla Control pressionado
            '*
            Select Case e.KeyCode

                Case Keys.N
                    ' SuppressKeyPress keeps the letter from also being typed into the focused
                    ' text box; the other mapped shortcuts do the same.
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

                ' Ctrl+F and Escape follow the same rule: a disabled Fechar button turns the press
                ' into a Novo click, and only an enabled Fechar closes the form.
                Case Keys.F
                    e.SuppressKeyPress = True

                    'Tenta Fechar o Formulário, mudando o Estado dos Botões
                    If Not Me.Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then
                        Me.Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                    Else
                        Me.Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                    End If

                ' Ctrl+G, H, M and O are matched but run nothing and leave SuppressKeyPress false,
                ' so the key still reaches the focused control.
                Case Keys.G

                Case Keys.H

                Case Keys.M

                Case Keys.O

            End Select

        Else

            '**
            'Bloco de atalhos normais
            '*

            Select Case e.KeyCode

                Case Keys.Escape
                    e.SuppressKeyPress = True

                    'Tenta Fechar o Formulário, mudando o Estado dos Botões
                    If Not Me.Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then
                        Me.Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()
                    Else
                        Me.Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()
                    End If

                ' SelectNextControl moves forward through tab stops, including nested containers,
                ' without wrapping, so Enter on the last tab stop leaves focus where it is.
                Case Keys.Enter
                    e.SuppressKeyPress = True

                    'Far[a mudança de cursor para o próximo controle
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, False)

            End Select

        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Fechar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Tsp_Barra_Opcoes_Tsb_Fechar.Click

        ' Close raises FormClosing, which makes the owner callback, and then FormClosed, which
        ' raises the owner and disposes this form.
        Close()

    End Sub

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Esse método é aplicado através do botão de Localizar, onde passamos como parametro:
    ''' ponteiro do formulário à ser aberto e formulário chamador (Pesquisas Simplificadas).
    ''' 
    ''' A pesquisa simplificada segue o padrão do componente DataGridView (grid).
    ''' 
    ''' "XXX" nome da sub rotina.
    ''' "N" nome da tabela de
    ''' "N_N" clausulas opcionais (Campos x Tipo de valor)."N", "I_D_N", "A_N_N",                     
    ''' "N_N" relacionamentos da tabela (Campo origem x Tabela Estrangeira x Campo da Tabela Estrangeira)
    ''' "N_N_N" cabeçalho no grid pesquisado (Título x Alinhamento[E:Esquerda, D:Direita, C:Centralizado])
    ''' "N" nome dos campos à serem visualizados em tela (sem filtro de duplicidade).
    ''' "N_N" valor do filtro pré determinado (Campo Id x Valor).
    ''' "B" retorna o resultado à partir de um método (.Show(Frm_Owner As Windows.Forms.Form) ou similar).
    ''' "I" retorna a quantidade de registros (0[Padrão] para todos os registros).
    ''' "N" retorna o valor de uma coluna determinada, formato: Nome da Coluna[Texto].
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Localizar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Tsp_Barra_Opcoes_Tsb_Localizar.Click

        ' Opens the search pop-up modelessly with Show, so this handler returns at once. The
        ' pop-up is given this form and the name "Localizar", which matches the public
        ' Localizar(Id, ...) below. pstr_Columns_Friends and pstr_Columns_Names line up index by
        ' index with 13 entries each, and pstr_Column_Filters repeats the same column list.
        Dim Frm_Result_Search As Frm_Pesquisa_Simples
        Dim objForm As New Frm_Pesquisa_Simples
        Frm_Result_Search = objForm
        With Frm_Result_Search

            .pstr_Name_Title_Window = "Pesquisar Logradouro"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar"
            .pstr_Table_Name = "`dorvolia`.`logradouro`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sg_uf` ASC, `ds_cidade` ASC, `ds_distrito` ASC, `ds_bairro` ASC, `ds_tplogra` ASC, `descricao` ASC"
            .pstr_Group_By = ""

            .pstr_Columns_Friends = New String(,) {{"Código", "D"}, _
                                                   {"Tipo", "E"}, _
                                                   {"Descrição", "E"}, _
                                                   {"Cód.Bairro", "D"}, _
                                                   {"Descrição Bairro", "E"}, _
                                                   {"Cód.Distrito", "D"}, _
                                                   {"Descrição Distrito", "E"}, _
                                                   {"Cód.Cidade", "D"}, _
                                                   {"Descrição Cidade", "E"}, _
                                                   {"Cód.Uf", "D"}, _
                                                   {"Sigla", "C"}, _
                                                   {"Descrição da U.F.", "E"}, _
                                                   {"Cep", "E"}}

            .pstr_Columns_Names = New String() {"`id`", _
                                                "`ds_tplogra`", _
                                                "`descricao`", _
                                                "`id_bairro`", _
                                                "`ds_bairro`", _
                                                "`id_distrito`", _
                                                "`ds_distrito`", _
                                                "`id_cidade`", _
                                                "`ds_cidade`", _
                                                "`id_uf`", _
                                                "`sg_uf`", _
                                                "`ds_uf`", _
                                                "`cep`"}

            .pstr_Column_Filters = New String() {"`id`", _
                                                 "`ds_tplogra`", _
                                                 "`descricao`", _
                                                 "`id_bairro`", _
                                                 "`ds_bairro`", _
                                                 "`id_distrito`", _
                                                 "`ds_distrito`", _
                                                 "`id_cidade`", _
                                                 "`ds_cidade`", _
                                                 "`id_uf`", _
                                                 "`sg_uf`", _
                                                 "`ds_uf`", _
                                                 "`cep`"}

            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False
            .Show(Me)

        End With

    End Sub

#End Region

#Region "Métodos Privados"
    ''' <summary>
    ''' Makes row Id the default of its group with two statements in one transaction. First, every
    ''' row with `padrao` = 1 that matches the four location ids is reset to 0; then row Id gets
    ''' `padrao` = 1. The group comes from the text boxes, not from the stored row. Example: with
    ''' boxes uf 1, cidade 10, distrito 3 and bairro 7 and Id 42, the old default of that group is
    ''' reset and row 42 is set.
    ''' </summary>
    Private Sub Padrao(ByVal Id As Double)

        Dim strSql As String = String.Empty

        Try
            ' CDbl on each box runs while the string is built, before START TRANSACTION, so an
            ' empty or non-numeric box lands in the Catch before any transaction has been opened.
            strSql = "UPDATE `dorvolia`.`logradouro` " & _
            "SET `padrao` = 0 " & _
            "WHERE `padrao` = 1 AND `id_uf` = " & CDbl(Me.Txt_Id_Uf.Text) & " AND " & _
            "`id_cidade` = " & CDbl(Me.Txt_Id_Cidade.Text) & " AND " & _
            "`id_distrito` = " & CDbl(Me.Txt_Id_Distrito.Text) & " AND " & _
            "`id_bairro` = " & CDbl(Me.Txt_Id_Bairro.Text)

            ' Both updates sit in one transaction, so a failure on the second statement can be
            ' undone together with the first.
            classMySQL.dbConnection.Execute("START TRANSACTION")
            classMySQL.dbConnection.Execute(strSql)

            strSql = "UPDATE `dorvolia`.`logradouro` SET `padrao` = 1 WHERE `id` = " & Id
            classMySQL.dbConnection.Execute(strSql)

            classMySQL.dbConnection.Execute("COMMIT")

        Catch ex As Exception
            With classMySQL.dbConnection

                ' ROLLBACK is sent only when the connection's Errors collection has entries, and
                ' then the newest entry's Description is shown; with no provider errors only the
                ' .NET exception message appears.
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, _
                                    classPrincipal.strTituloMensagem, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)

                    .Execute("ROLLBACK")

                Else
                    MessageBox.Show("Erro: " & ex.Message, _
                                    classPrincipal.strTituloMensagem, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)

                End If

            End With

        End Try

    End Sub

    ''' <summary>
    ''' Esse método é aplicado através do botão de excluir, onde passamos como parametro:
    ''' numero identificador do registro à ser excluido.
    ''' 
    ''' "N" exclui um registro determinado através de seu identificador.
    ''' "B" retorna se foi excluido com sucesso o registro![verdadeiro/falso]
    ''' </summary>
    Private Function Excluir(ByVal Id As Double) As Boolean

        ' Deactivates the row rather than removing it: the row stays with `ativo` = 0. Localizar
        ' does not filter on `ativo`, so such a row still loads and navigates, with Chk_Ativo
        ' cleared. Salvar always writes `ativo` = 1, so the next save of that record reactivates
        ' it.
        Dim strSql As String = String.Empty

        Try
            classMySQL.dbConnection.Execute("START TRANSACTION")

            strSql = "UPDATE `dorvolia`.`logradouro` SET `ativo` = 0 WHERE `id` = " & Id
            classMySQL.dbConnection.Execute(strSql)

            classMySQL.dbConnection.Execute("COMMIT")

            ' True is returned only after COMMIT completed without an exception; the caller
            ' refreshes the toolbar only then.
            Return True

        Catch ex As Exception
            With classMySQL.dbConnection

                ' Same error handling as in Padrao; the method then reports False.
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, _
                                    classPrincipal.strTituloMensagem, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)

                    .Execute("ROLLBACK")

                Else
                    MessageBox.Show("Erro: " & ex.Message, _
                                    classPrincipal.strTituloMensagem, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)

                End If

            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Esse método é aplicado através do botão de salvar, onde passamos como parametro:
    ''' numero identificador do registro à ser salvo ou alterado.
    ''' 
    ''' O procedimento de salvar trata os dois tipos, com controle de transação, 
    ''' rollback de dados quando o erro acontecer.
    ''' </summary>
    Private Function Salvar(ByVal Id As Double) As Boolean
        ' Builds one statement for both cases with MySQL's INSERT ... SET form, so insert and
        ' update share the same column list. They differ only in the leading keyword and the WHERE
        ' clause: an Id above 0 updates that row, and anything else inserts.
        Dim strSql As String = String.Empty 'Variável String
        Dim _userid As Double = 0           'Variável numerica para gravar no log, o usuário logado ao sistema

        Try
            ' Id boxes that fail IsNumeric become NULL, text boxes go through SetStringMySql
            ' inside single quotes, and a blank or whitespace-only Cep becomes NULL. Example: Id
            ' 15, Txt_Id_Bairro "7" and Txt_Cep "" give "UPDATE `dorvolia`.`logradouro` SET
            ' `descricao` = '...', `id_bairro` = 7, ..., `cep` = NULL, `ativo` = 1 WHERE `id` =
            ' 15".
            strSql = (IIf(Id > 0, "UPDATE ", "INSERT INTO ") & _
                      "`dorvolia`.`logradouro` SET " & _
                      "  `descricao` = '" & classPrincipal.SetStringMySql(Me.Txt_Descricao.Text, False) & "'" & _
                      ", `id_bairro` = " & IIf(IsNumeric(Me.Txt_Id_Bairro.Text), Me.Txt_Id_Bairro.Text, "NULL") & _
                      ", `ds_bairro` = '" & classPrincipal.SetStringMySql(Me.Txt_Ds_Bairro.Text, False) & "'" & _
                      ", `id_distrito` = " & IIf(IsNumeric(Me.Txt_Id_Distrito.Text), Me.Txt_Id_Distrito.Text, "NULL") & _
                      ", `ds_distrito` = '" & classPrincipal.SetStringMySql(Me.Txt_Ds_Distrito.Text, False) & "'" & _
                      ", `id_cidade` = " & IIf(IsNumeric(Me.Txt_Id_Cidade.Text), Me.Txt_Id_Cidade.Text, "NULL") & _
                      ", `ds_cidade` = '" & classPrincipal.SetStringMySql(Me.Txt_Ds_Cidade.Text, False) & "'" & _
                      ", `id_uf` = " & IIf(IsNumeric(Me.Txt_Id_Uf.Text), Me.Txt_Id_Uf.Text, "NULL") & _
                      ", `sg_uf` = '" & classPrincipal.SetStringMySql(Me.Txt_Sg_Uf.Text, False) & "'" & _
                      ", `ds_uf` = '" & classPrincipal.SetStringMySql(Me.Txt_Ds_Uf.Text, False) & "'" & _
                      ", `id_tplogra` = " & IIf(IsNumeric(Me.Txt_Id_Tplogra.Text), Me.Txt_Id_Tplogra.Text, "NULL") & _
                      ", `sg_tplogra` = '" & classPrincipal.SetStringMySql(Me.Txt_Sg_Tplogra.Text, False) & "'" & _
                      ", `ds_tplogra` = '" & classPrincipal.SetStringMySql(Me.Txt_Ds_Tplogra.Text, False) & "'" & _
                      ", `cep` = " & IIf(Me.Txt_Cep.Text.Trim.Length > 0, "'" & classPrincipal.SetStringMySql(Me.Txt_Cep.Text, False) & "'", "NULL") & _
                      ", `ativo` = 1" & _
                      IIf(Id > 0, " WHERE `id` = " & Id, ""))

            ' The statement is complete before START TRANSACTION, so a failure while assembling it
            ' never leaves a transaction open.
            classMySQL.dbConnection.Execute("START TRANSACTION")
            classMySQL.dbConnection.Execute(strSql)

            ' Only for a new row: the generated id is fetched before COMMIT and written to Txt_Id.
            ' The next Save on this screen then passes a positive id and becomes an UPDATE instead
            ' of a second INSERT.
            If Id = 0 Then
                Txt_Id.Text = Get_Last_Insert_ID("`logradouro`", "`dorvolia`")
            End If

            classMySQL.dbConnection.Execute("COMMIT")

            ' The confirmation appears only after COMMIT returned without an exception.
            MessageBox.Show("Registro salvo com sucesso.", _
                            classPrincipal.strTituloMensagem, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)

            Return True

        Catch ex As Exception
            With classMySQL.dbConnection

                ' Same handling as in Padrao, ending with False so the caller does not refresh the
                ' toolbar.
                If .Errors.Count > 0 Then
                    MessageBox.Show("Erro: " & .Errors(.Errors.Count - 1).Description.ToString, _
                                    classPrincipal.strTituloMensagem, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)

                    .Execute("ROLLBACK")

                Else
                    MessageBox.Show("Erro: " & ex.Message, _
                                    classPrincipal.strTituloMensagem, _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)

                End If
            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Esse método é aplicado através do botão localizar, onde passamos como parametro:
    ''' numero identificador do registro à ser localizado e o tipo de navegação (Primeiro, Anterior, Próximo e Último).
    ''' 
    ''' Caso o formulário tenha sido aberto através de outro, por meio de uma hierador de formulário, 
    ''' passar como parametro opcional o nome do campo e os valores do relacionamento (Criterio_Owner).
    ''' </summary>
    ''' <param name="Id"></param>
    ''' <param name="Navigate_Type"></param>
    Public Sub Localizar(ByVal Id As Double, _
                         Optional ByVal Navigate_Type As String = "Geral")

        ' Turns Navigate_Type into a query. "Geral" tests `id` = Id. "Previous" tests `id` < Id,
        ' sorted DESC with LIMIT 0, 1, for the nearest lower id, and "Next" tests `id` > Id,
        ' sorted ASC, for the nearest higher one. "First" and "Last" add no id test and take the
        ' lowest or highest id. Any other value returns every row in id order and shows the first.
        ' Example: restriction "`id_bairro` = 7", "Previous" and Id 42 end with "WHERE `id_bairro`
        ' = 7 AND `id` < 42 ORDER BY `id` DESC LIMIT 0, 1".
        Dim strSql As String = String.Empty
        Dim adoRs As New ADODB.Recordset
        ' A wait window owned by this form stays up during the query; Finally closes it whatever
        ' happens.
        Dim Frm_Aguarde As New Frm_Aguarde("Aguarde! Carregando: " & Me.Text)
        Frm_Aguarde.Show(Me)

        Try

            Me.ibln_Control_Search = False

            strSql = "SELECT * FROM `dorvolia`.`logradouro` " & _
                IIf(Me.istr_Criterion_Owner.Trim.Length > 0, " WHERE " & Me.istr_Criterion_Owner, "")

            If Navigate_Type = "Previous" Or Navigate_Type = "Geral" Or Navigate_Type = "Next" Then
                strSql &= IIf(Me.istr_Criterion_Owner.Trim.Length > 0, " AND ", " WHERE ")
                strSql &= "`id` " & IIf(Navigate_Type = "Previous", " < ", _
                                      IIf(Navigate_Type = "Next", " > ", " = ")) & _
                                      Id
            End If

            'Incluir o ultimo elemento
            If (Navigate_Type = "Previous" Or Navigate_Type = "Last") Then
                strSql += " ORDER BY `id` DESC LIMIT 0, 1"
            ElseIf (Navigate_Type = "Next" Or Navigate_Type = "First") Then
                strSql += " ORDER BY `id` ASC LIMIT 0, 1"
            Else
                strSql += " ORDER BY `id` ASC"
            End If

            ' Only a "Geral" load clears the form first. A navigation step that finds nothing
            ' leaves every box as it was, so pressing Next on the highest id keeps the current
            ' record on screen.
            If Navigate_Type = "Geral" Then Form_Clear(Me)

            ' Data is copied only when Consultar returns True, the recordset is open and it holds
            ' at least one row; only the current, first row is read.
            If classMySQL.Consultar(strSql, adoRs, True, True) Then

                With adoRs
                    If .State = ADODB.ObjectStateEnum.adStateOpen Then
                        If .RecordCount > 0 Then
                            ' NULL columns become 0 in id boxes, an empty string in text boxes and
                            ' an unchecked Chk_Ativo.
                            Txt_Id.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Descricao.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Id_Bairro.Text = IIf(IsDBNull(.Fields("id_bairro").Value), 0, .Fields("id_bairro").Value)
                            Txt_Ds_Bairro.Text = IIf(IsDBNull(.Fields("ds_bairro").Value), "", .Fields("ds_bairro").Value)
                            Txt_Id_Distrito.Text = IIf(IsDBNull(.Fields("id_distrito").Value), 0, .Fields("id_distrito").Value)
                            Txt_Ds_Distrito.Text = IIf(IsDBNull(.Fields("ds_distrito").Value), "", .Fields("ds_distrito").Value)
                            Txt_Id_Cidade.Text = IIf(IsDBNull(.Fields("id_cidade").Value), 0, .Fields("id_cidade").Value)
                            Txt_Ds_Cidade.Text = IIf(IsDBNull(.Fields("ds_cidade").Value), "", .Fields("ds_cidade").Value)
                            Txt_Id_Uf.Text = IIf(IsDBNull(.Fields("id_uf").Value), 0, .Fields("id_uf").Value)
                            Txt_Sg_Uf.Text = IIf(IsDBNull(.Fields("sg_uf").Value), "", .Fields("sg_uf").Value)
                            Txt_Ds_Uf.Text = IIf(IsDBNull(.Fields("ds_uf").Value), "", .Fields("ds_uf").Value)
                            Txt_Id_Tplogra.Text = IIf(IsDBNull(.Fields("id_tplogra").Value), 0, .Fields("id_tplogra").Value)
                            Txt_Sg_Tplogra.Text = IIf(IsDBNull(.Fields("sg_tplogra").Value), "", .Fields("sg_tplogra").Value)
                            Txt_Ds_Tplogra.Text = IIf(IsDBNull(.Fields("ds_tplogra").Value), "", .Fields("ds_tplogra").Value)
                            Txt_Cep.Text = IIf(IsDBNull(.Fields("cep").Value), "", .Fields("cep").Value)
                            Chk_Ativo.Checked = IIf(IsDBNull(.Fields("ativo").Value), False, .Fields("ativo").Value)
                            ' When `data_hora_usuario` is set but `ds_usuario` is NULL, the status
                            ' bar still shows the date with an empty user name.
                            If IsDBNull(.Fields("data_hora_usuario").Value) Then
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Não houve movimentação"
                            Else
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Usuário: " & IIf(IsDBNull(.Fields("ds_usuario").Value), "", .Fields("ds_usuario").Value) & " "
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text &= "Data/Hora: " & Format(Convert.ToDateTime(IIf(IsDBNull(.Fields("data_hora_usuario").Value), "1900-01-01 00:00:00", .Fields("data_hora_usuario").Value)), _
                                                                                             "dd/MM/yyyy HH:mm:ss")
                            End If

                            ' Keeps idbl_Ctrl_Ids equal to the record on screen, which is the
                            ' value the LostFocus handlers compare against.
                            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0))
                        Else
                            ' With no row found on a "Geral" search, the id box is reset to 0 and
                            ' focused, but only when the user can edit it.
                            If Me.Txt_Id.Enabled And Navigate_Type = "Geral" Then
                                Me.Txt_Id.Text = 0
                                Me.Txt_Id.Focus()
                            End If

                        End If

                        ' The recordset is closed only when it was open; Finally then drops the
                        ' reference.
                        .Close()
                    End If
                End With

            End If

            ' Runs whether or not a row was found and passes the Localizar button's text; the
            ' Novo, Salvar and Excluir handlers call the same routine with their own button's
            ' text.
            Rule_Button_Registration_Default(Me, Me.Tsp_Barra_Opcoes, Me.Tsp_Barra_Opcoes_Tsb_Localizar.Text)

            ' Applied after every load, following the toolbar routine, so the user cannot type an
            ' id into Txt_Id while a restriction is set.
            If Me.istr_Criterion_Owner.Trim.Length > 0 Then Me.Txt_Id.Enabled = False
        Catch ex As Exception
            MessageBox.Show("Erro: " & ex.Message, _
                            classPrincipal.strTituloMensagem, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            ' Restored here rather than at the end of Try, so an exception while the boxes are
            ' filled cannot leave the focus handlers switched off.
            Me.ibln_Control_Search = True
            adoRs = Nothing
            Frm_Aguarde.Close()
            Frm_Aguarde = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Public so the type search pop-up can reach it by name. It fills only the three type boxes,
    ''' from the `tplogra` columns `id`, `sigla` and `descricao`; if no row has that id, the boxes
    ''' keep what they had.
    ''' </summary>
    Public Sub Localizar_Tplogra(ByVal Id As Double)

        Dim strSql As String = String.Empty
        Dim adoRs As New ADODB.Recordset

        Try

            strSql = "SELECT * FROM `dorvolia`.`tplogra` WHERE `id` = " & Id

            If classMySQL.Consultar(strSql, adoRs, True, True) Then

                With adoRs
                    If .State = ADODB.ObjectStateEnum.adStateOpen Then
                        If .RecordCount > 0 Then
                            Txt_Id_Tplogra.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Sg_Tplogra.Text = IIf(IsDBNull(.Fields("sigla").Value), "", .Fields("sigla").Value)
                            Txt_Ds_Tplogra.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                        End If

                        .Close()
                    End If
                End With

            End If
        Catch ex As Exception
            MessageBox.Show("Erro: " & ex.Message, _
                            classPrincipal.strTituloMensagem, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            adoRs = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Public so the neighbourhood search pop-up can reach it by name. Besides the neighbourhood,
    ''' it copies the district, city and uf ids and texts stored on the `bairro` row, so one choice
    ''' sets the whole location chain and overwrites those boxes. With no matching row nothing
    ''' changes.
    ''' </summary>
    Public Sub Localizar_Bairro(ByVal Id As Double)

        Dim strSql As String = String.Empty
        Dim adoRs As New ADODB.Recordset

        Try

            strSql = "SELECT * FROM `dorvolia`.`bairro` WHERE `id` = " & Id

            If classMySQL.Consultar(strSql, adoRs, True, True) Then

                With adoRs
                    If .State = ADODB.ObjectStateEnum.adStateOpen Then
                        If .RecordCount > 0 Then
                            Txt_Id_Bairro.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Ds_Bairro.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Id_Distrito.Text = IIf(IsDBNull(.Fields("id_distrito").Value), 0, .Fields("id_distrito").Value)
                            Txt_Ds_Distrito.Text = IIf(IsDBNull(.Fields("ds_distrito").Value), "", .Fields("ds_distrito").Value)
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
            MessageBox.Show("Erro: " & ex.Message, _
                            classPrincipal.strTituloMensagem, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Finally
            adoRs = Nothing
        End Try

    End Sub
#End Region

#Region "Métodos dos Componentes (Botões, MenuStrip, ToolStrip e outros)"
    Private Sub Tsp_Barra_Opcoes_Tsb_Novo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Tsp_Barra_Opcoes_Tsb_Novo.Click

        ' The toolbar routine runs first, and the sender's text is read after it, lower-cased with
        ' the & accelerator removed. If that text is exactly "novo", focus only moves to Txt_Id;
        ' any other text fills the location boxes with the default uf, cidade, distrito and
        ' bairro.
        Rule_Button_Registration_Default(Me, Me.Tsp_Barra_Opcoes, Me.Tsp_Barra_Opcoes_Tsb_Novo.Text)

        If CStr(sender.Text.ToString.ToLower.Replace("&", "")) <> "novo" Then

            ' The order matters: each lookup filters on the box the previous one filled, and CDbl
            ' on that box raises an exception if the box is not numeric.
            Txt_Id_Uf.Text = classPrincipal.GetValorCampoTabela("`id`", "`dorvolia`.`uf`", "`padrao` = 1", 0, False, "")
            Txt_Id_Cidade.Text = classPrincipal.GetValorCampoTabela("`id`", "`dorvolia`.`cidade`", "`padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text), 0, False, "")
            Txt_Id_Distrito.Text = classPrincipal.GetValorCampoTabela("`id`", "`dorvolia`.`distrito`", "`padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text) & " AND `id_cidade` = " & CDbl(Txt_Id_Cidade.Text), 0, False, "")
            Txt_Id_Bairro.Text = classPrincipal.GetValorCampoTabela("`id`", "`dorvolia`.`bairro`", "`padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text) & " AND `id_cidade` = " & CDbl(Txt_Id_Cidade.Text) & " AND `id_distrito` = " & CDbl(Txt_Id_Distrito.Text), 0, False, "")

            If Me.Txt_Cep.Enabled Then Me.Txt_Cep.Focus()

            ' A positive bairro id is expanded through Localizar_Bairro, which replaces the
            ' distrito, cidade and uf ids just looked up with those stored on the bairro row and
            ' fills in their descriptions. Example: a default bairro of 7 leads to
            ' Localizar_Bairro(7).
            If IIf(IsNumeric(Txt_Id_Bairro.Text), Txt_Id_Bairro.Text, 0) > 0 Then
                Localizar_Bairro(Txt_Id_Bairro.Text)

            End If

        Else

            'Coloca o foco no enable
            If Me.Txt_Id.Enabled Then
                Me.Txt_Id.Focus()
            End If

        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Salvar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Tsp_Barra_Opcoes_Tsb_Salvar.Click

        ' A non-numeric Txt_Id is passed as 0, which makes Salvar insert. The toolbar is refreshed
        ' only when the save committed; after a failure the screen keeps the typed values.
        If Salvar(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)) Then
            Rule_Button_Registration_Default(Me, Me.Tsp_Barra_Opcoes, Me.Tsp_Barra_Opcoes_Tsb_Salvar.Text)

        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Excluir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Tsp_Barra_Opcoes_Tsb_Excluir.Click

        ' Only a numeric, positive id is deactivated, and the toolbar changes only when Excluir
        ' reports success.
        If IsNumeric(Txt_Id.Text) Then
            If Txt_Id.Text > 0 Then
                If Excluir(Txt_Id.Text) Then
                    Rule_Button_Registration_Default(Me, Me.Tsp_Barra_Opcoes, Me.Tsp_Barra_Opcoes_Tsb_Excluir.Text)

                End If

            End If

        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Navega_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Tsp_Barra_Opcoes_Tsb_Primeiro.Click, Tsp_Barra_Opcoes_Tsb_Anterior.Click, _
        Tsp_Barra_Opcoes_Tsb_Proximo.Click, Tsp_Barra_Opcoes_Tsb_Ultimo.Click

        ' The direction comes from the clicked button's Name, lower-cased and searched for a
        ' keyword. "First" and "Last" ignore the current id. A non-numeric Txt_Id becomes 1 for
        ' "Previous" (`id` < 1) and 0 for "Next" (`id` > 0), so Next on an empty id loads the
        ' lowest id.
        Dim Nome_Botao As String = sender.Name.ToString.ToLower

        If Nome_Botao.Contains("primeiro") Then
            Localizar(0, "First")
        ElseIf Nome_Botao.Contains("anterior") Then
            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 1)), "Previous")
        ElseIf Nome_Botao.Contains("proximo") Then
            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)), "Next")
        ElseIf Nome_Botao.Contains("ultimo") Then
            Localizar(0, "Last")

        End If

        Nome_Botao = Nothing

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Padrao_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Tsp_Barra_Opcoes_Tsb_Padrao.Click

        'Registro Padrão
        If IsNumeric(Txt_Id.Text) Then
            ' Only a numeric, positive id is marked as default, and the screen is not reloaded
            ' afterwards.
            If Convert.ToDouble(Txt_Id.Text) > 0 Then Padrao(Convert.ToDouble(Txt_Id.Text))
        End If

    End Sub

    Private Sub Btn_Localiza_Cep_Tplogra_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Localiza_Cep_Tplogra.Click
        ' Same pop-up as the main search, pointed at `tplogra` with three index-aligned columns,
        ' and given the method name "Localizar_Tplogra".
        Dim Frm_Result_Search As Frm_Pesquisa_Simples
        Dim objForm As New Frm_Pesquisa_Simples
        Frm_Result_Search = objForm
        With Frm_Result_Search

            .pstr_Name_Title_Window = "Pesquisar Tipo"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar_Tplogra"
            .pstr_Table_Name = "`dorvolia`.`tplogra`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sigla` ASC, `descricao` ASC"
            .pstr_Group_By = ""

            .pstr_Columns_Friends = New String(,) {{"Código", "D"}, _
                                                   {"Sigla", "C"}, _
                                                   {"Descrição", "E"}}

            .pstr_Columns_Names = New String() {"`id`", _
                                                "`sigla`", _
                                                "`descricao`"}

            .pstr_Column_Filters = New String() {"`id`", _
                                                 "`sigla`", _
                                                 "`descricao`"}

            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False
            .Show(Me)

        End With
    End Sub

    Private Sub Btn_Localiza_Cep_Bairro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Localiza_Cep_Bairro.Click
        ' Same pop-up for `bairro`. Its nine headers line up index by index with the column names,
        ' and the method name "Localizar_Bairro" matches the public method that fills the whole
        ' location chain.
        Dim Frm_Result_Search As Frm_Pesquisa_Simples
        Dim objForm As New Frm_Pesquisa_Simples
        Frm_Result_Search = objForm
        With Frm_Result_Search

            .pstr_Name_Title_Window = "Pesquisar Bairro"
            .pFrm_Owner = Me
            .pstr_Method_Owner = "Localizar_Bairro"
            .pstr_Table_Name = "`dorvolia`.`bairro`"
            .pstr_Criterion_Optional = ""
            .pstr_Order_By = "`sg_uf` ASC, `ds_cidade` ASC, `ds_distrito` ASC, `descricao` ASC"
            .pstr_Group_By = ""

            .pstr_Columns_Friends = New String(,) {{"Código", "D"}, _
                                                   {"Descrição", "E"}, _
                                                   {"Cód.Distrito", "D"}, _
                                                   {"Descrição Distrito", "E"}, _
                                                   {"Cód.Cidade", "D"}, _
                                                   {"Descrição Cidade", "E"}, _
                                                   {"Cód.Uf", "D"}, _
                                                   {"Sigla", "C"}, _
                                                   {"Descrição da U.F.", "E"}}

            .pstr_Columns_Names = New String() {"`id`", _
                                                "`descricao`", _
                                                "`id_distrito`", _
                                                "`ds_distrito`", _
                                                "`id_cidade`", _
                                                "`ds_cidade`", _
                                                "`id_uf`", _
                                                "`sg_uf`", _
                                                "`ds_uf`"}

            .pstr_Column_Filters = New String() {"`id`", _
                                                 "`descricao`", _
                                                 "`id_distrito`", _
                                                 "`ds_distrito`", _
                                                 "`id_cidade`", _
                                                 "`ds_cidade`", _
                                                 "`id_uf`", _
                                                 "`sg_uf`", _
                                                 "`ds_uf`"}

            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""
            .pbln_Open_Search_Fill = False
            .Show(Me)

        End With
    End Sub

    Private Sub Btn_Cadastro_Cep_Tplogra_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cadastro_Cep_Tplogra.Click
        Dim objForm As Frm_Cadastro_Tplogra
        ' Opens the type register modally on the current type id, or 0 when Txt_Id_Tplogra is not
        ' numeric; nothing is read back from it after it closes.
        objForm = New Frm_Cadastro_Tplogra("", CDbl(IIf(IsNumeric(Txt_Id_Tplogra.Text), Txt_Id_Tplogra.Text, 0)), "")

        objForm.ShowDialog(Me)
    End Sub

    Private Sub Btn_Cadastro_Cep_Bairro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Cadastro_Cep_Bairro.Click
        Dim objForm As Frm_Cadastro_Bairro
        ' Same pattern for the neighbourhood register, using Txt_Id_Bairro.
        objForm = New Frm_Cadastro_Bairro("", CDbl(IIf(IsNumeric(Txt_Id_Bairro.Text), Txt_Id_Bairro.Text, 0)), "")

        objForm.ShowDialog(Me)
    End Sub

    'Acessos com Focos
    Private Sub Txt_Id_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles Txt_Id.LostFocus

        ' Example: GotFocus recorded 12; typing 15 and leaving loads record 15 with "Geral", while
        ' typing 12 again loads nothing. A blank box becomes "0", and other non-numeric text is
        ' left as it is.
        If Me.ibln_Control_Search Then
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                'Verifica se houve alteração nos ids
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then
                    Localizar(Convert.ToDouble(sender.Text), "Geral")
                End If

            ElseIf sender.Text.ToString.Trim.Length = 0 Then
                sender.Text = "0"

            End If

        End If

    End Sub

    'Acessos com Focos
    Private Sub Txt_Id_Bairro_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Txt_Id_Bairro.LostFocus

        ' Same rules as for Txt_Id, but a changed id calls Localizar_Bairro, which also rewrites
        ' the district, city and uf boxes.
        If Me.ibln_Control_Search Then
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                'Verifica se houve alteração nos ids
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then
                    Localizar_Bairro(Convert.ToDouble(sender.Text))
                End If

            ElseIf sender.Text.ToString.Trim.Length = 0 Then
                sender.Text = "0"

            End If

        End If

    End Sub

    'Acessos com Focos
    Private Sub Txt_Id_Tplogra_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Txt_Id_Tplogra.LostFocus

        ' Same rules again, calling Localizar_Tplogra for a changed type id.
        If Me.ibln_Control_Search Then
            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then
                'Verifica se houve alteração nos ids
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then
                    Localizar_Tplogra(Convert.ToDouble(sender.Text))
                End If

            ElseIf sender.Text.ToString.Trim.Length = 0 Then
                sender.Text = "0"

            End If

        End If

    End Sub

    Private Sub Txt_Id_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
        Txt_Id.GotFocus, Txt_Id_Bairro.GotFocus, Txt_Id_Tplogra.GotFocus

        ' Shared by the three id boxes. It selects the text so that typing replaces it, and
        ' records the entry value in idbl_Ctrl_Ids for the matching LostFocus handler; both steps
        ' are skipped while Localizar is filling the form.
        If Me.ibln_Control_Search Then
            sender.SelectAll()
            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(sender.Text), sender.Text, 0))
        End If

    End Sub

    Private Sub Txt_Id_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        Txt_Id.KeyPress, Txt_Id_Bairro.KeyPress, Txt_Id_Tplogra.KeyPress

        ' Each keystroke in the three id boxes is handed to Integer_Only with its character.
        Integer_Only(e.KeyChar, Nothing)

    End Sub

    Private Sub Txt_Id_Bairro_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id_Bairro.KeyDown

        ' F3 in an id box opens the matching search: the neighbourhood search here, the type
        ' search in the next handler, and the main record search for Txt_Id.
        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Btn_Localiza_Cep_Bairro.PerformClick()

        End If

    End Sub

    Private Sub Txt_Id_Tplogra_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id_Tplogra.KeyDown

        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Btn_Localiza_Cep_Tplogra.PerformClick()

        End If

    End Sub

    Private Sub Txt_Id_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id.KeyDown

        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()

        End If

    End Sub

    Private Sub Other_Fields_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Descricao.GotFocus, Txt_Cep.GotFocus
        ' Text in Descricao and Cep is selected on entry, except while Localizar is filling the
        ' form.
        If Me.ibln_Control_Search Then
            sender.SelectAll()

        End If

    End Sub

#End Region

End Class
