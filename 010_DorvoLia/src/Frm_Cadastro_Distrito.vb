Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports ADODB

Public Class Frm_Cadastro_Distrito

    'Variaveis que são passadas para esse formulário quando abertos
    Private istr_Method_Exclude_Form_List As String = String.Empty 'Método utilizado para excluir o formulário após fechado
    ''' <summary>
    ''' When not empty, this is used as a WHERE condition on every query in Localizar, and
    ''' Txt_Id is disabled after each load.
    ''' </summary>
    Private istr_Criterion_Owner As String = String.Empty          'Critério utilizado no form pai (Quando for aberto a tela de pesquisa por exemplo)

    ''' <summary>
    ''' Set to False while Localizar fills the fields, so the GotFocus and LostFocus handlers do
    ''' not start another search from the values being written.
    ''' </summary>
    Private ibln_Control_Search As Boolean = True                  'Field utilizado para controlar a pesquisa de id ao sair do primeiro campo da tela
    ''' <summary>
    ''' Holds the code that was in an id box when it got focus, or the id just loaded. The
    ''' LostFocus handlers search only when the typed code differs from it. Txt_Id and
    ''' Txt_Id_Cidade share this one field.
    ''' </summary>
    Private idbl_Ctrl_Ids As Double = 0

    'Metodo Construtor
    Public Sub New(Optional ByVal Method_Exclude_Form_List As String = "", _
                   Optional ByVal Id As Double = 0, _
                   Optional ByVal Criterion_Owner As String = "")

        'Esta chamada é necessária para criar o designer.
        InitializeComponent()

        'Parametros
        istr_Method_Exclude_Form_List = Method_Exclude_Form_List
        ' This must be stored before Localizar below, which reads it to build its query.
        istr_Criterion_Owner = Criterion_Owner

        'Carregando registro caso seja passado algum ID pelo Construtor essa rotina
        'Eh utilizado quando eh aberto a tela de pesquisa.
        If Id > 0 Then

            'Carregando ID Field para verificação
            idbl_Ctrl_Ids = Id

            'Função que irá localizar os registros.
            Localizar(Id)

            'Ajustando condição dos botões que dependem se há ou não algum registro
            Rule_Inicialize_Tools_Bars_Criterion_Onwer(Tsp_Barra_Opcoes, istr_Criterion_Owner)

        End If

    End Sub

#Region "Rotina de Formulário"

    ''' <summary>
    ''' The form takes its owner's icon only when it was shown with an owner.
    ''' </summary>
    Private Sub Frm_Cadastro_Distrito_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Este método seta o ícone que esta no formulário pai para esse formulario irá
        'ficar identico ao formulário pai.
        'Deve-se alterar caso haja a necessidade dessa validação sobreponha a outra.
        If (Not Owner Is Nothing) Then

            'Validando para que o ícone do formulário pai esteja com o mesmo ICON do pai
            Me.Icon = Owner.Icon

        End If

    End Sub

    ''' <summary>
    ''' The owner is brought to the front before this form is disposed.
    ''' </summary>
    Private Sub Frm_Cadastro_Distrito_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        'Trazendo parent para frente
        If (Not Owner Is Nothing) Then
            Owner.BringToFront()
        End If

        'Destruindo formulário
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Calls the method named by the owner, on the owner, passing this form, so the owner can
    ''' drop its reference. The method must exist on the owner and accept one argument, or
    ''' CallByName throws while the form is closing.
    ''' </summary>
    Private Sub Frm_Cadastro_Distrito_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'Removendo referencia ao form que iniciou esse formulário.
        If Not Owner Is Nothing AndAlso istr_Method_Exclude_Form_List.Trim.Length > 0 Then
            CallByName(Owner, istr_Method_Exclude_Form_List, CallType.Method, Me)
        End If

    End Sub

    ''' <summary>
    ''' KeyPreview is True in the designer, so these shortcuts work from any control.
    ''' PerformClick does nothing on a disabled ToolStripButton, so each shortcut follows its
    ''' button's Enabled state.
    ''' </summary>
    Private Sub Frm_Cadastro_Distrito_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'Verifica se alguma tecla CONTROL E A TECLA foi precionada.
        If e.Control Then

            Select Case e.KeyCode

                Case Keys.N

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    'Click automático no item CADASTRAR NOVO do tool strip
                    Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()

                Case Keys.S

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    'Click automático no item SALVAR do tool strip
                    Tsp_Barra_Opcoes_Tsb_Salvar.PerformClick()

                Case Keys.E

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    'Click automático no item EXCLUIR do tool strip
                    Tsp_Barra_Opcoes_Tsb_Excluir.PerformClick()

                Case Keys.L

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    'Click automático no item LOCALIZAR do tool strip
                    Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()

                Case Keys.I

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    'Click automático no item IMPRIMIR do tool strip
                    Tsp_Barra_Opcoes_Tsb_Imprimir.PerformClick()

                Case Keys.P

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    'Click automático no item PADRAO do tool strip
                    Tsp_Barra_Opcoes_Tsb_Padrao.PerformClick()

                Case Keys.F

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    ' While Fechar is disabled, Ctrl+F clicks Novo instead of closing.
                    If Not Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then

                        'Click automatico no item CADASTRAR NOVO do tool strip
                        Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()

                    Else

                        'Click automático no item FECHAR do tool strip
                        Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()

                    End If

                Case Keys.G

                Case Keys.H

                Case Keys.M

                Case Keys.O

            End Select

        Else

            Select Case e.KeyCode

                Case Keys.Escape

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    ' Escape follows the same rule as Ctrl+F.
                    If Not Tsp_Barra_Opcoes_Tsb_Fechar.Enabled Then

                        'Click automatico no item CADASTRAR NOVO do tool strip
                        Tsp_Barra_Opcoes_Tsb_Novo.PerformClick()

                    Else

                        'Click automático no item FECHAR do tool strip
                        Tsp_Barra_Opcoes_Tsb_Fechar.PerformClick()

                    End If

                ' Enter moves focus to the next tab stop, going into containers and wrapping
                ' at the end. Suppressing the key keeps it from reaching the focused control.
                Case Keys.Enter

                    'Suprime o press antes que o sistema execute as teclas
                    e.SuppressKeyPress = True

                    'Avança campo corrente
                    Me.SelectNextControl(Me.ActiveControl, True, True, True, False)

            End Select


        End If

    End Sub

#End Region

#Region "Eventos click do Toolbar superior"

    Private Sub Tsp_Barra_Opcoes_Tsb_Fechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Fechar.Click

        'Chamada de método que fecha formulario
        Me.Close()

    End Sub

    ''' <summary>
    ''' The first branch runs only when the sender's text, lower-cased and without "&amp;", is
    ''' not "novo". With the designer text "&amp;Novo", the else branch runs.
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Novo.Click

        'Regras de manipulação de form
        Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Novo.Text)

        'Setando campo para que não ocorra nada na rotina do lostFocus
        If sender.Text.ToString.ToLower.Replace("&", "") <> "novo" Then

            'Deve-se passar a identificação para a rotina será verificada na rotina
            Txt_Id_Uf.Text = GetValorCampoTabela("`id`", "`dorvolia`.`uf`", "`padrao` = 1", 0, False, "")
            ' This must follow the UF line, because the default city is filtered by the UF
            ' code just read. CDbl throws if that code is not numeric.
            Txt_Id_Cidade.Text = GetValorCampoTabela("`id`", "`dorvolia`.`cidade`", "`padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text), 0, False, "")

            'Foco padrão
            If Txt_Id_Cidade.Enabled Then Txt_Id_Cidade.Focus()

            ' A non-numeric city code counts as 0, so no city lookup is made.
            If IIf(IsNumeric(Txt_Id_Cidade.Text), Txt_Id_Cidade.Text, 0) > 0 Then
                Localizar_Cidade(Txt_Id_Cidade.Text)
            End If

        Else

            'Foco padrão
            If Txt_Id.Enabled Then Txt_Id.Focus()

        End If

    End Sub

    ''' <summary>
    ''' A non-numeric code is passed as 0, which makes Salvar insert a new row.
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Salvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Salvar.Click

        'Chamada do método de salvar
        If Salvar(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)) Then

            'Regras de manipulação de form
            Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Salvar.Text)

        End If

    End Sub

    ''' <summary>
    ''' Deactivation runs only for a numeric code greater than zero.
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Excluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Excluir.Click

        If IsNumeric(Txt_Id.Text) Then

            If Txt_Id.Text > 0 Then

                'Excluindo registro da tabela cadastro
                If Excluir(Txt_Id.Text) Then

                    'Regras de manipulação de form
                    Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Excluir.Text)

                End If

            End If

        End If

    End Sub

    Private Sub Tsp_Barra_Opcoes_Tsb_Localizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Localizar.Click

        'Objeto que irá instanciar o formulario de pesquisa
        Dim objSearch As New DorvoLia.Frm_Pesquisa_Simples

        With objSearch

            'Propriedades gerais
            .pstr_Name_Title_Window = "Pesquisar Distrito" 'Titulo para o formulário
            .pFrm_Owner = Me                               'Atribuição do próprio form para que o form de pesquisa devolva dados
            ' The search form will call a method with this name on pFrm_Owner, passing the
            ' selected code.
            .pstr_Method_Owner = "Localizar"               'Método que esta no owner(formulario corrente aberto), e receberá por parâmetro o código do objeto selecionado no recorset.
            'Propriedades para o método de consulta no banco de dados MySql
            .pstr_Table_Name = "`dorvolia`.`distrito`"                  'Tabela que serão pesquisadas as informações

            'Critérios obrigatórios do registro (ATIVO= 'S')
            .pstr_Criterion_Optional = ""

            'Ordenação da tabela
            .pstr_Order_By = "`sg_uf` ASC, `ds_cidade` ASC, `descricao` ASC"

            'Agrupamento da tabela
            .pstr_Group_By = ""

            'Campos que deverão ser pesquisados, e os campos que virão preenchidos no listView de retorno
            .pstr_Columns_Friends = {{"Código", "D"}, {"Descrição", "E"}, {"Cód.Cidade", "D"}, {"Descrição Cidade", "E"}, {"Cód.Uf", "D"}, {"Sigla", "C"}, {"Descrição da U.F.", "E"}}

            ' These must stay in the same order and count as pstr_Columns_Friends, one name
            ' per header (7 here).
            .pstr_Columns_Names = {"`id`", "`descricao`", "`id_cidade`", "`ds_cidade`", "`id_uf`", "`sg_uf`", "`ds_uf`"}

            'Filtros permitidos para o usuário
            .pstr_Column_Filters = {"`id`", "`descricao`", "`id_cidade`", "`ds_cidade`", "`id_uf`", "`sg_uf`", "`ds_uf`"}

            'Propriedades para o método de retorno
            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""

            'Boolean que informa se devera iniciar o form com o resultado do banco ou nao
            .pbln_Open_Search_Fill = False

            ' Shown non-modally, so this handler returns at once. The record is loaded later,
            ' when the search form calls back.
            .Show(Me)

        End With

    End Sub

    ''' <summary>
    ''' The action is chosen by substrings of the button Name, so renaming these buttons changes
    ''' what they do.
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Navega_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Primeiro.Click, Tsp_Barra_Opcoes_Tsb_Proximo.Click, Tsp_Barra_Opcoes_Tsb_Anterior.Click, Tsp_Barra_Opcoes_Tsb_Ultimo.Click

        'Nome do botão acionado
        Dim str_Nome_Botao As String = sender.Name.ToString.ToLower

        If str_Nome_Botao.Contains("primeiro") Then

            Localizar(0, "First")

        ElseIf str_Nome_Botao.Contains("anterior") Then

            ' With a non-numeric code, Previous uses 1, which finds nothing below it, and Next
            ' uses 0, which finds the lowest id.
            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 1)), "Previous")

        ElseIf str_Nome_Botao.Contains("proximo") Then

            Localizar(Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0)), "Next")

        ElseIf str_Nome_Botao.Contains("ultimo") Then

            Localizar(0, "Last")

        End If

        str_Nome_Botao = Nothing

    End Sub

    ''' <summary>
    ''' Only a record with a code greater than zero can be marked as default.
    ''' </summary>
    Private Sub Tsp_Barra_Opcoes_Tsb_Padrao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tsp_Barra_Opcoes_Tsb_Padrao.Click

        If IsNumeric(Txt_Id.Text) Then

            If Convert.ToDouble(Txt_Id.Text) > 0 Then

                'Executando método que irá setar um padrão para essa operação
                Padrao(Convert.ToDouble(Txt_Id.Text))

            End If

        End If

    End Sub

#End Region

#Region "Eventos Click dos botões"


    Private Sub Btn_Localiza_Cep_Cidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Localiza_Cep_Cidade.Click

        'Objeto que irá instanciar o formulário de pesquisa
        Dim objSearch As New DorvoLia.Frm_Pesquisa_Simples

        With objSearch

            'Propriedades gerais
            .pstr_Name_Title_Window = "Pesquisar Cidade" 'Titulo para o formulário
            .pFrm_Owner = Me                                 'Atribuição do próprio form para que o form de pesquisa devolva dados
            ' The search form calls this method name on this form with the selected city code.
            .pstr_Method_Owner = "Localizar_Cidade"               'Método que esta no owner(formulario corrente aberto), e receberá por parâmetro o código do objeto selecionado no recorset.
            'Propriedades para o método de consulta no banco de dados MySql

            .pstr_Table_Name = "`dorvolia`.`cidade`"                  'Tabela que serão pesquisadas as informações

            'Critérios obrigatórios do registro (ATIVO= 'S')
            .pstr_Criterion_Optional = ""


            'Ordenação da tabela
            .pstr_Order_By = "`sg_uf` ASC, `descricao` ASC"

            'Agrupamento da tabela
            .pstr_Group_By = ""

            'Campos que deverão ser pesquisados, e os campos que virão preenchidos no listView de retorno
            .pstr_Columns_Friends = {{"Código", "D"}, {"Descrição", "E"}, {"Cód.Uf", "D"}, {"Sigla", "C"}, {"Descrição da U.F.", "E"}, {"Ibge", "C"}, {"Zona", "C"}, {"Cep", "C"}}
            ' Same rule as the district search: one column name per header, in the same order
            ' (8 here).
            .pstr_Columns_Names = {"`id`", "`descricao`", "`id_uf`", "`sg_uf`", "`ds_uf`", "`ibge`", "`zona`", "`cep_unico`"}

            'Filtros permitidos para o usuário
            .pstr_Column_Filters = {"`id`", "`descricao`", "`id_uf`", "`sg_uf`", "`ds_uf`", "`ibge`", "`zona`", "`cep_unico`"}

            'Propriedades para o método de retorno
            .pbln_Result_Return = True
            .pint_Quantity_Of_Return = 0
            .pstr_Optional_Parameter_Return = ""

            'Boolean que informa se devera iniciar o form com o resultado do banco ou nao
            .pbln_Open_Search_Fill = False

            .Show(Me)

        End With

    End Sub

    ''' <summary>
    ''' Opens the city form modally with the current city code. A non-numeric code is passed as
    ''' 0.
    ''' </summary>
    Private Sub Btn_Cadastro_Cep_Cidade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cadastro_Cep_Cidade.Click

        'Instanciando objeto do formulário de cadastro de Cidade
        Dim objForm As New DorvoLia.Frm_Cadastro_Cidade("", IIf(IsNumeric(Txt_Id_Cidade.Text), Txt_Id_Cidade.Text, 0), "")

        'Abrindo formulário
        objForm.ShowDialog(Me)

    End Sub

#End Region

#Region "Eventos acionados por campos Textos do principal objetos da tela principal"

    ''' <summary>
    ''' Example: entering the box with 5 stores 5. Leaving it with 5 does nothing, and leaving
    ''' it with 7 loads record 7. A zero or non-numeric code starts no search, and an empty box
    ''' is reset to "0".
    ''' </summary>
    Private Sub Txt_Id_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id.LostFocus


        'Verifica status da tabela para efetuar a pesquisa
        If ibln_Control_Search Then

            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then

                'Pesquisa apenas se o código foi alterado
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then _
                    Localizar(Convert.ToDouble(sender.Text)) 'Executa a pesquisa ao sair da caixa de texto.

            Else
                'Controle para não ficar vazio a caixa de texto.
                If sender.Text.ToString.Trim.Length = 0 Then sender.Text = "0"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Works like the Txt_Id handler, but the code is looked up in the city table. The
    ''' comparison value comes from Txt_Id_Cidade's own GotFocus.
    ''' </summary>
    Private Sub Txt_Id_Sub_Tabelas_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id_Cidade.LostFocus

        'Verifica status da tabela para efetuar a pesquisa
        If ibln_Control_Search Then

            If IIf(IsNumeric(sender.Text), sender.Text, 0) > 0 Then

                'Pesquisa apenas se o código foi alterado
                If idbl_Ctrl_Ids <> Convert.ToDouble(sender.text) Then _
                    Localizar_Cidade(Convert.ToDouble(sender.Text)) 'Executa a pesquisa ao sair da caixa de texto.

            Else
                'Controle para não ficar vazio a caixa de texto.
                If sender.Text.ToString.Trim.Length = 0 Then sender.Text = "0"

            End If

        End If

    End Sub

    ''' <summary>
    ''' Shared by both id boxes so each one records its starting value for the LostFocus
    ''' comparison.
    ''' </summary>
    Private Sub Txt_Id_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Id.GotFocus, Txt_Id_Cidade.GotFocus

        'Verifica status da tabela para efetuar a pesquisa
        If ibln_Control_Search Then

            'Selecionando todo conteudo dentro da caixa de texto
            sender.SelectAll()

            'Carregando ID Field para verificação
            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(sender.Text), sender.Text, 0))

        End If

    End Sub

    Private Sub Txt_Id_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Id.KeyPress, Txt_Id_Cidade.KeyPress

        'Permitindo apenas numeros inteiros
        Call Integer_Only(e.KeyChar, ChrW(0))

    End Sub

    ''' <summary>
    ''' F3 in the city box opens the city search.
    ''' </summary>
    Private Sub Txt_Id_Sub_Tabelas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id_Cidade.KeyDown

        If e.KeyCode = Keys.F3 Then

            'Suprime o press antes que o sistema execute as teclas
            e.SuppressKeyPress = True

            'Click automático no botão de localizar cidade
            Btn_Localiza_Cep_Cidade.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' F3 in the code box opens the district search.
    ''' </summary>
    Private Sub Txt_Id_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Id.KeyDown

        If e.KeyCode = Keys.F3 Then

            'Suprime o press antes que o sistema execute as teclas
            e.SuppressKeyPress = True

            'Click automático no item LOCALIZAR do tool strip
            Tsp_Barra_Opcoes_Tsb_Localizar.PerformClick()

        End If

    End Sub

    Private Sub Other_Fields_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Descricao.GotFocus

        'Verifica status da tabela para efetuar a pesquisa
        If ibln_Control_Search Then _
            sender.SelectAll()

    End Sub
#End Region

#Region "Metodos de Manipulação de dados de tabelas"

    ''' <summary>
    ''' Marks one district as the default. It first clears `padrao` on every district with the
    ''' same UF and city, then sets it on Id, all in one transaction. The UF and city are taken
    ''' from the text boxes, not from the stored row, so they must show the values of the record
    ''' being marked.
    ''' </summary>
    Private Sub Padrao(ByVal Id As Double)
        '**************************************************************************
        'Objetivo: Irá definir o registro como sendo o padrão
        'Data:     11/07/2011
        'Alterado: ______________
        '**************************************************************************

        'Variável que ira conter a instrução de inserts e updates
        Dim str_Sql As String = String.Empty

        Try

            'Atualziando as informações para regras do padrão.
            'Verificarei qual código é PADRÃO, então coloco como sendo 0.
            'Assumindo o controle para esse ID na UF, e subtabela.
            str_Sql = "UPDATE " & _
                            "`dorvolia`.`distrito` " & _
                        "SET `padrao` = 0 " & _
                            "WHERE `padrao` = 1 AND `id_uf` = " & CDbl(Txt_Id_Uf.Text) & _
                            " AND `id_cidade` = " & CDbl(Txt_Id_Cidade.Text)

            'Iniciando transação com o MySql
            dbConnection.Execute("START TRANSACTION")
            dbConnection.Execute(str_Sql)

            'Agora coloco o código do registro em questão como padrão
            str_Sql = "UPDATE `dorvolia`.`distrito` SET `padrao` = 1 WHERE `id` = " & CStr(Id)
            ' This must run after the clearing update. If the order were reversed, the
            ' clearing update would also reset the record just marked, because it matches the
            ' same UF and city with `padrao` = 1.
            dbConnection.Execute(str_Sql)

            'Finalizando transação
            dbConnection.Execute("COMMIT")

        Catch ex As Exception

            ' ROLLBACK is sent only when the connection's Errors collection is not empty, and
            ' the last error in it is the one shown. Other exceptions only show ex.Message.
            With dbConnection

                'checando erros de conexão
                If .Errors.Count > 0 Then

                    'Exibindo mensagem de erro
                    MessageBox.Show("Erro: " & .Errors.Item(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    'Finalizando transação
                    dbConnection.Execute("ROLLBACK")

                Else

                    'Exibindo mensagem de erro
                    MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End With

        End Try

    End Sub

    ''' <summary>
    ''' Deactivation only: `ativo` becomes 0 and the row stays. Localizar does not filter on
    ''' `ativo`, so the record can still be found and browsed.
    ''' </summary>
    Private Function Excluir(ByVal Id As Double) As Boolean
        '**************************************************************************
        'Objetivo: Irá inativar um registro da tabela de distritos
        '          passando seu código pelo parâmetro da função
        'Parametros: Id                  <Double>    (IN)
        '            Excluir             <Boolean>   (OUT)
        'Data:     20/06/2011
        'Alterado: 12/08/2011 - Objetivo: Rotina de inativação no bd
        '**************************************************************************

        'Variavel que armazena instrução sql
        Dim str_Sql As String = String.Empty

        Try

            'Iniciando transação com o MySql
            dbConnection.Execute("START TRANSACTION")

            'Passando os valores para serem inseridos/atualizados
            str_Sql = "UPDATE `dorvolia`.`distrito` SET `ativo` = 0 WHERE `id` = " & CStr(Id)
            dbConnection.Execute(str_Sql)

            'Finalizando transação
            dbConnection.Execute("COMMIT")

            Return True

        Catch ex As Exception

            With dbConnection

                'checando erros de conexão
                If .Errors.Count > 0 Then

                    'Exibindo mensagem de erro
                    MessageBox.Show("Erro: " & .Errors.Item(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    'Finalizando transação
                    dbConnection.Execute("ROLLBACK")

                Else

                    'Exibindo mensagem de erro
                    MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Builds one statement in MySQL's "SET column = value" form for both cases: INSERT when Id
    ''' is 0 or less, UPDATE with a WHERE on `id` otherwise. The city and UF codes and texts are
    ''' copied into the district row. `ativo` is always written as 1, so saving an inactive
    ''' record makes it active again.
    ''' </summary>
    Private Function Salvar(ByVal Id As Double) As Boolean
        '**************************************************************************
        'Objetivo: Irá inserir ou atualizar o registro na tabela de distritos
        'Parametros: Id     <Double>   (IN)
        'Data:     20/06/2011
        'Alterado: 12/08/2011 - Objetivo: Rotina de salvamento
        '**************************************************************************

        'Variavel que armazena instrução sql
        Dim str_Sql As String = String.Empty

        'Varíavel que pegará último registro incluído na tabela.
        Dim dbl_Id As Double = 0

        Try

            'Atribuindo instrução sql
            str_Sql = IIf(Id > 0, "UPDATE ", "INSERT INTO ") & "`dorvolia`.`distrito` SET " & _
                      "  `descricao` = '" & SetStringMySql(Txt_Descricao.Text, False) & "'" & _
                      ", `id_cidade` = " & IIf(IsNumeric(Txt_Id_Cidade.Text), Txt_Id_Cidade.Text, "NULL") & _
                      ", `ds_cidade` = '" & SetStringMySql(Txt_Ds_Cidade.Text, False) & "'" & _
                      ", `id_uf` = " & IIf(IsNumeric(Txt_Id_Uf.Text), Txt_Id_Uf.Text, "NULL") & _
                      ", `sg_uf` = '" & SetStringMySql(Txt_Sg_Uf.Text, False) & "'" & _
                      ", `ds_uf` = '" & SetStringMySql(Txt_Ds_Uf.Text, False) & "'" & _
                      ", `ativo` = 1" & _
                     IIf(Id > 0, " WHERE `id` = " & Id, "")

            'Iniciando transação com o MySql
            dbConnection.Execute("START TRANSACTION")

            'Instrução de inserção ou atualização
            dbConnection.Execute(str_Sql)

            'Selecionado último ID inserido na tabela
            If Id = 0 Then Txt_Id.Text = Get_Last_Insert_ID("`distrito`", "`dorvolia`")

            'Finalizando transação
            dbConnection.Execute("COMMIT")
            ' The success message appears only after COMMIT. Get_Last_Insert_ID is read before
            ' COMMIT, on the same connection.
            MessageBox.Show("Registro salvo com sucesso.", strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return True

        Catch ex As Exception

            With dbConnection

                'checando erro de conexão
                If .Errors.Count > 0 Then

                    'Exibindo mensagem de erro
                    MessageBox.Show("Erro: " & .Errors.Item(.Errors.Count - 1).Description.ToString, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

                    'Finalizando transação
                    dbConnection.Execute("ROLLBACK")

                Else

                    'Exibindo mensagem de erro
                    MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End If

            End With

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Loads a district by Id or moves through the table. Navigate_Type "Geral" matches `id` =
    ''' Id exactly. "Previous" and "Next" take the nearest id below or above Id. "First" and
    ''' "Last" ignore Id. For example, Previous with Id 10 adds "`id` &lt; 10 ORDER BY `id` DESC
    ''' LIMIT 0, 1", which gives the highest id under 10. This method is Public because the
    ''' search form calls it by name with the selected code.
    ''' </summary>
    Public Sub Localizar(ByVal Id As Double, ByVal Optional Navigate_Type As String = "Geral")
        '**************************************************************************
        'Objetivo: Irá consultar um determinado registro de distrito
        'Parametros: Id     <Double>   (IN)
        'Data:      30/06/2011
        'Alterado:  20/07/2011 - Objetivo: Correção do form clear
        '           30/08/2011 - Objetivo: Verificação da variável idbl_Ctrl_Ids para controle de pesquisa
        '**************************************************************************

        'Variavel que irá conter a nossa intrução sql
        Dim str_Sql As String = String.Empty

        'Objeto que ira conter recordset
        Dim rst_Tabela As New Recordset

        'Variável que será instanciada
        Dim objLoad As Frm_Aguarde = New DorvoLia.Frm_Aguarde("Aguarde! Carregando: " & Me.Text)

        'Abrindo formulário
        objLoad.Show(Me)

        ' The owner criterion always comes first in the WHERE clause, and the id condition is
        ' joined to it with AND. So with a criterion, navigation never leaves the rows that
        ' criterion allows.
        Try

            'Travando combos para que não execute os eventos de indexChanged até que carregue tudo.
            ibln_Control_Search = False

            'montando instrução
            str_Sql = "SELECT * FROM `dorvolia`.`distrito` " & IIf(istr_Criterion_Owner.Trim.Length > 0, " WHERE " & istr_Criterion_Owner, "")

            'Condição para pesquisa "próximo"
            If Navigate_Type = "Previous" Or Navigate_Type = "Geral" Or Navigate_Type = "Next" Then

                'Verificando variaveis para filtros
                str_Sql &= IIf(istr_Criterion_Owner.Trim.Length > 0, " AND ", " WHERE ")

                'Instrução de consulta pelo próximo
                str_Sql &= "`id` " & IIf(Navigate_Type = "Previous", " < ", IIf(Navigate_Type = "Next", " > ", " = ")) & Id

            End If

            'Fazer um order by da instrução
            If Navigate_Type = "Previous" Or Navigate_Type = "Last" Then
                str_Sql &= " ORDER BY `id` DESC LIMIT 0, 1"
            ElseIf Navigate_Type = "Next" Or Navigate_Type = "First" Then
                str_Sql &= " ORDER BY `id` ASC LIMIT 0, 1"
            Else
                ' "Geral" has no LIMIT, but only the first row of the recordset is read into
                ' the form.
                str_Sql &= " ORDER BY `id` ASC"
            End If


            'Limpar os objetos form
            If Navigate_Type = "Geral" Then Form_Clear(Me)


            'Realizando consulta e atribuindo valores aos objetos
            If Consultar(str_Sql, rst_Tabela, True, True) Then

                With rst_Tabela

                    'Validando se o recordset esta aberto
                    If .State = 1 Then

                        'Tratamento para evitar cair em erro na tentativa de conversão para string
                        If .RecordCount > 0 Then

                            Txt_Id.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Descricao.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Id_Cidade.Text = IIf(IsDBNull(.Fields("id_cidade").Value), 0, .Fields("id_cidade").Value)
                            Txt_Ds_Cidade.Text = IIf(IsDBNull(.Fields("ds_cidade").Value), "", .Fields("ds_cidade").Value)
                            Txt_Id_Uf.Text = IIf(IsDBNull(.Fields("id_uf").Value), 0, .Fields("id_uf").Value)
                            Txt_Sg_Uf.Text = IIf(IsDBNull(.Fields("sg_uf").Value), "", .Fields("sg_uf").Value)
                            Txt_Ds_Uf.Text = IIf(IsDBNull(.Fields("ds_uf").Value), "", .Fields("ds_uf").Value)
                            ' A null `ativo` shows as inactive.
                            Chk_Ativo.Checked = IIf(IsDBNull(.Fields("ativo").Value), False, .Fields("ativo").Value)

                            'Controlando campos de log de usuário
                            If IsDBNull(.Fields("data_hora_usuario").Value) Then
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Não houve movimentação"
                            Else
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text = "Usuário: " & _
                                        IIf(IsDBNull(.Fields("ds_usuario").Value), "", .Fields("ds_usuario").Value) & " "
                                ' The date is shown as day/month/year with a 24-hour time.
                                Sts_Barra_Situacao_Tssl_Usuario_Data.Text &= "Data/Hora: " & Format(Convert.ToDateTime( _
                                        IIf(IsDBNull(.Fields("data_hora_usuario").Value), _
                                            "1900-01-01 00:00:00", _
                                            .Fields("data_hora_usuario").Value)), _
                                        "dd/MM/yyyy HH:mm:ss")
                            End If

                            'Carregando ID Field para verificação
                            idbl_Ctrl_Ids = Convert.ToDouble(IIf(IsNumeric(Txt_Id.Text), Txt_Id.Text, 0))

                        Else

                            ' No matching row on a "Geral" search: the code box is set back to 0
                            ' so it never stays empty.
                            If Txt_Id.Enabled AndAlso Navigate_Type = "Geral" Then
                                Txt_Id.Text = 0 'Set para que não deixe nenhuma valor em nulo.
                                Txt_Id.Focus() 'Foco
                            End If

                        End If

                        .Close() 'Fechando recordset
                    End If

                End With

            End If

            'Regras para manipulação de Forms
            Rule_Button_Registration_Default(Me, Tsp_Barra_Opcoes, Tsp_Barra_Opcoes_Tsb_Localizar.Text)

            'Validando carga inicial de uma consulta e se pode continuar o cadastro
            If istr_Criterion_Owner.Trim.Length > 0 Then Txt_Id.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            rst_Tabela = Nothing 'Liberando recursos

            'controlando status da tabela
            ibln_Control_Search = True

            'Fechando formulário
            objLoad.Close()
            objLoad = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Fills the city and its UF fields from the `cidade` row with this Id. If no row is found,
    ''' the fields keep their values. The city search form calls this method by name.
    ''' </summary>
    Public Sub Localizar_Cidade(ByVal Id As Double)
        '**************************************************************************
        'Objetivo: Irá consultar um determinado registro de cidade
        'Parametros: Id     <Double>   (IN)
        'Data:      15/08/2011
        'Alterado: ___________________________________
        '**************************************************************************

        'Variavel que irá conter a nossa intrução sql
        Dim str_Sql As String = String.Empty

        'Objeto que ira conter recordset
        Dim rst_Tabela As New Recordset

        Try

            'montando instrução
            str_Sql = "SELECT * FROM `dorvolia`.`cidade` WHERE `id` = " & Id

            'Realizando consulta e atribuindo valores aos objetos
            If Consultar(str_Sql, rst_Tabela, True, True) Then

                With rst_Tabela

                    'Validando se o recordset esta aberto
                    If .State = 1 Then

                        'Tratamento para evitar cair em erro na tentativa de conversão para string
                        If .RecordCount > 0 Then

                            ' The code read from the row replaces the typed one.
                            Txt_Id_Cidade.Text = IIf(IsDBNull(.Fields("id").Value), 0, .Fields("id").Value)
                            Txt_Ds_Cidade.Text = IIf(IsDBNull(.Fields("descricao").Value), "", .Fields("descricao").Value)
                            Txt_Id_Uf.Text = IIf(IsDBNull(.Fields("id_uf").Value), 0, .Fields("id_uf").Value)
                            Txt_Sg_Uf.Text = IIf(IsDBNull(.Fields("sg_uf").Value), "", .Fields("sg_uf").Value)
                            Txt_Ds_Uf.Text = IIf(IsDBNull(.Fields("ds_uf").Value), "", .Fields("ds_uf").Value)

                        End If

                        .Close() 'Fechando recordset
                    End If

                End With

            End If

        Catch ex As Exception
            MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            rst_Tabela = Nothing 'Liberando recursos
        End Try

    End Sub

#End Region

End Class
