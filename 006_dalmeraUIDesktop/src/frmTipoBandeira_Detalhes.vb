' Runs a dialog that creates or edits one flag-type record: if Id holds a value it edits that
' record, otherwise it creates a new one. On Load the mode is set first, which stores the facade
' Type that every later read, create and update call hands to CrudFacadeFactory, so the mode must
' be set before any of those calls run. Save asks for confirmation, calls lCreate or lUpdate, and
' only when the facade reports success sets DialogResult to OK and closes the form.
Imports dalmera.BLL
Imports dalmera.Domain.Dto.Crud
Imports dalmera.Domain.Enum
Imports dalmera.Domain.Global
Imports dalmera.Domain.Settings
Imports dalmera.Facade.Global
Imports dalmera.SuiteClient.Global

Public Class frmTipoBandeira_Detalhes

#Region "Propriedades do Formulario"

    ''' <summary>
    ''' Title, detail text and facade Type are all filled together by lDefinirModoFormulario, and
    ''' stay empty or Nothing until Load has run.
    ''' </summary>
    Dim tituloFormulario As String = String.Empty
    Dim detalheFormulario As String = String.Empty
    Dim facadeFormulario As Type
    Dim resultDialog As DialogResult
    Dim mensagemForm As EMensagemForm
    Dim mensagem As String = String.Empty
    Dim mensagemTecnica As String = String.Empty
    ''' <summary>
    ''' Set by the caller before showing the form; Nothing means insert mode and any value means
    ''' edit mode for that record.
    ''' </summary>
    Public Property Id As Nullable(Of Integer)

#End Region

#Region "Gerenciamento do Formulario"

#Region "Formulario"

    Private Sub frmTipoBandeira_Detalhes_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Verificar se parcdo um ID, se passo entao sera edição, se nao é cadastro.
        If Id.HasValue Then

            'DEFINIR MODO ALTERAÇÃO
            lDefinirModoFormulario(EModoFormulario.Editar)

            'BUSCAR LISTAR DO WEB DESSE ID
            Dim qResult = lRead($"WHERE tb.ID = {Id}", String.Empty)

            'CASO NAO HAJA DADOS, INFORMAR AO USUARIO E SAIR DO FORMULÁRIO
            If qResult.Result = False Then

                'Exibir mensagem
                MessageBox.Show($"{qResult.Message}", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                'Sair do Formulario
                Me.Close()
                ' Leaving here after Close keeps the code below from filling the fields from a
                ' failed read.
                Exit Sub

            End If

            'CARREGAR VARIVAVEIS
            Dim lista As List(Of TipoBandeirasReadResultDto) = qResult.Data

            'PREENCHER O FORMULARIO.
            lPreencherCampos(lista.FirstOrDefault)

        Else

            'DEFINIR MODO INSERÇÃO
            lDefinirModoFormulario(EModoFormulario.Criar)

        End If

    End Sub

    Private Sub txtDescricao_Leave(sender As Object, e As EventArgs) Handles txtDescricao.Leave
        ' Uppercases with the pt-BR culture when focus leaves the box; lCreate and lUpdate
        ' uppercase again on save.
        txtDescricao.Text = txtDescricao.Text.ToUpper(Globalization.CultureInfo.GetCultureInfo("pt-BR"))
    End Sub

#End Region

#Region "Botões"

    ''' <summary>
    ''' Cancel and Close share this handler; the form closes only on a Yes answer, and DialogResult
    ''' is not set to OK here.
    ''' </summary>
    Private Sub btnCancel_Close_Click(sender As Object, e As EventArgs) Handles btnFechar.Click, btnCancelar.Click

        'DEFINIR MENSAGEM DO FORMULARIO.
        mensagemForm = EMensagemForm.Fechar
        ' ObterMensagens returns a tuple whose first item is the text shown to the user and whose
        ' second item is kept in mensagemTecnica.
        Dim mensagens = ObterMensagens(mensagemForm)
        mensagem = mensagens.Item1
        mensagemTecnica = mensagens.Item2

        'RETORNA O DIALOG.
        resultDialog = MessageBox.Show(mensagem,
                                       "Informação",
                                       MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Question)
        If resultDialog = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If

    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        ' Starting at False keeps the form open when the user answers No or the facade reports
        ' failure.
        Dim salvo As Boolean = False

        'CASO EDITAR
        If Id.HasValue Then

            'DEFINIR MENSAGEM DO FORMULARIO.
            mensagemForm = EMensagemForm.Atualizar
            Dim mensagens = ObterMensagens(mensagemForm)
            mensagem = mensagens.Item1
            mensagemTecnica = mensagens.Item2

            'RETORNA O DIALOG.
            resultDialog = MessageBox.Show(mensagem,
                                           "Confirmação de Alteração",
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question)
            If resultDialog = Windows.Forms.DialogResult.Yes Then
                salvo = lUpdate()
            End If

            'CASO INSERIR
        Else

            'DEFINIR MENSAGEM DO FORMULARIO.
            mensagemForm = EMensagemForm.Inserir
            Dim mensagens = ObterMensagens(mensagemForm)
            mensagem = mensagens.Item1
            mensagemTecnica = mensagens.Item2

            'RETORNA O DIALOG.
            resultDialog = MessageBox.Show(mensagem,
                                           "Confirmação de Inserção",
                                           MessageBoxButtons.YesNo,
                                           MessageBoxIcon.Question)
            If resultDialog = Windows.Forms.DialogResult.Yes Then
                salvo = lCreate()
            End If
        End If
        If Not salvo Then
            Return
        End If

        ' Reaches here only after a confirmed save that the facade reported as successful.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

#End Region

#End Region

#Region "Funções de Apoio"

#Region "GUI"

    Private Sub lClear()

        'LIMPA A INTERFACE DO USUARIO
        txtDescricao.Text = String.Empty
        chkAtivo.Checked = False

    End Sub

    ''' <summary>
    ''' ObterModoFormulario returns a tuple of title, detail text and facade Type. The fields are
    ''' cleared at the end, so in edit mode lPreencherCampos must run after this.
    ''' </summary>
    Private Sub lDefinirModoFormulario(modoFormulario As EModoFormulario)

        'Definir variaveis do form
        Dim modoFormularioResult = ObterModoFormulario(modoFormulario)
        tituloFormulario = modoFormularioResult.Item1
        detalheFormulario = modoFormularioResult.Item2
        facadeFormulario = modoFormularioResult.Item3

        'Preennche o Titulo da janela
        lblTitulo.Text = tituloFormulario
        Me.Text = tituloFormulario

        'Limpar GUI
        lClear()

    End Sub

    Private Sub lPreencherCampos(dto As TipoBandeirasReadResultDto)

        'PREENCHIMENTO DOS CAMPOS
        txtDescricao.Text = dto.Descricao
        ' Only the exact text "Ativo" ticks the box; "Inativo" or any other value leaves it
        ' unticked.
        chkAtivo.Checked = IIf((dto.Situacao = "Ativo"), True, False)

    End Sub

#End Region

#Region "CRUD"


    ''' <summary>
    ''' Builds the create DTO from the form: the description is trimmed and uppercased ("  visa "
    ''' becomes "VISA"), the checkbox becomes "Ativo" or "Inativo", and the user code comes from
    ''' Env. The facade message is shown whether or not the call worked, and its Result is returned.
    ''' </summary>
    Private Function lCreate() As Boolean

        'Definir DTO
        Dim dto = New TipoBandeirasCreateResponseDto With {
            .Descricao = txtDescricao.Text.Trim.ToUpper,
            .Situacao = If(chkAtivo.Checked, "Ativo", "Inativo"),
            .IdUsuarios = Convert.ToInt32(Env.GetInstance.CodigoUsuario)
        }

        'Executar Query
        Dim qResult = FacadeFactory.CrudFacadeFactory.Create(facadeFormulario,
                                                             Convert.ToString(Env.GetInstance.SiglaEmpresa),
                                                             dto)

        'Exibir mensagem
        MessageBox.Show($"{qResult.Message}", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        'Retorno da query
        Return qResult.Result

    End Function

    ''' <summary>
    ''' Returns the facade result as Object, so callers read Result, Message and Data late-bound;
    ''' the order clause defaults to empty.
    ''' </summary>
    Private Function lRead(vWhere As String, Optional vOrderBy As String = "") As Object

        'Executar Query
        Dim qResult = FacadeFactory.CrudFacadeFactory.Read(facadeFormulario,
                                                           Convert.ToString(Env.GetInstance.SiglaEmpresa),
                                                           vWhere,
                                                           vOrderBy)

        'Retorno da query
        Return qResult

    End Function

    ''' <summary>
    ''' Id.Value is read here, so this runs only in edit mode; btnSalvar calls it only when
    ''' Id.HasValue. The fields are built the same way as in lCreate.
    ''' </summary>
    Private Function lUpdate() As Boolean

        'Definir DTO
        Dim dto = New TipoBandeirasUpdateResponseDto With {
            .Id = Id.Value,
            .Descricao = txtDescricao.Text.Trim.ToUpper,
            .Situacao = If(chkAtivo.Checked, "Ativo", "Inativo"),
            .IdUsuarios = Convert.ToInt32(Env.GetInstance.CodigoUsuario)
        }

        'Executar Query
        Dim qResult = FacadeFactory.CrudFacadeFactory.Update(facadeFormulario,
                                                             Convert.ToString(Env.GetInstance.SiglaEmpresa),
                                                             dto)

        'Exibir mensagem
        MessageBox.Show($"{qResult.Message}", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

        'Retorno da query
        Return qResult.Result

    End Function


#End Region

#End Region

End Class
