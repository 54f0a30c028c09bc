Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility

''' <summary>
''' Detail screen for one sector: ID, description and group. vNew decides whether Save inserts or
''' updates, and a txtId of "0" means nothing is loaded.
''' </summary>
Friend Class frmCadastroSetoresDet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the last MessageBox answer as a Short, compared against DialogResult values.
    ''' </summary>
    Private vResp As Short
    ''' <summary>
    ''' True: Save inserts. False: Save updates. Only lNew sets it True, and only loading a sector
    ''' in SetaCodigo sets it False.
    ''' </summary>
    Private vNew As Boolean

    Private Sub frmCadSetoresDet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' ==================================================================================================
        ' Evento...: frmCadSetoresDet_Load
        ' Objetivo.: Iniciar o formulário para cadastro de novos setores
        ' ==================================================================================================
        Try

            '====================================================
            'Chamar rotina para limpar o formulário
            lClear()
        Catch excecao As Exception
            ' Every event handler in this form catches all exceptions and shows this same generic
            ' message. The exception detail is discarded.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Enter
        ' ==================================================================================================
        ' Evento...: txtDescricao_Enter
        ' Objetivo.: seleciona conteúdo da caixa de texto ao ganhar o foco
        ' ==================================================================================================
        Try
            With txtDescricao
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDescricao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescricao.Leave
        ' ==================================================================================================
        ' Evento...: txtDescricao_Leave
        ' Objetivo.: Transforma para maiúsculo o conteúdo da caixa de texto ao perder o foco
        ' ==================================================================================================
        Try

            ' Uppercasing happens only when focus leaves the box. lInsert and lUpdate read the
            ' text as it stands and do not uppercase it.
            With txtDescricao
                .Text = UCase$(.Text)
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtIdSetoresGru_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSetoresGru.Enter
        ' ==================================================================================================
        ' Evento...: txtIdSetoresGru_Enter
        ' Objetivo.: seleciona o conteúdo da caixa de texto ao ganhar foco
        ' ==================================================================================================
        Try

            ' Removing "." undoes the grouping added by Leave and SetaCodigo where "." is the
            ' group separator. For example, "1.234" becomes "1234", so the digits-only KeyPress
            ' filter meets plain digits.
            With txtIdSetoresGru

                'Retira pontos especiais
                .Text = Replace(.Text, ".", "")

                'Seleciona o texto
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtIdSetoresGru_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdSetoresGru.Leave
        ' ==================================================================================================
        ' Evento...: txtIdSetoresGru_Leave
        ' Objetivo.: Formata a saída em 0.000 e setor o valor do grupo na tela
        ' ==================================================================================================
        Try

            With txtIdSetoresGru
                ' A non-numeric or empty code clears the group description but leaves the code
                ' text as typed.
                If IsNumeric(.Text) Then
                    ' The lookup runs before reformatting. SetaCodigo may rewrite this text with
                    ' the group's formatted ID, and a missing group shows a message.
                    SetaCodigo("setores_gru", CInt(.Text))
                    ' Group separators come from the current culture, e.g. 1234 shows as "1,234"
                    ' under en-US.
                    .Text = VB6.Format(IIf(Len(.Text) = 0, 0, .Text), "#,##0")

                Else
                    txtDsSetoresGru.Text = String.Empty
                End If

            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtIdSetoresGru_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdSetoresGru.KeyPress
        ' ==================================================================================================
        ' Evento...: txtIdSetoresGru_KeyPress
        ' Objetivo.: Formata a digitação para número sem formatação, permite o backspace
        ' e redireciona para a caixa de localização
        ' ==================================================================================================
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Enter is handed to TabEnter. Digits 0-9 (ASCII 48-57) and Backspace (8) pass
            ' through, and any other key becomes 0.
            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf Not KeyAscii = 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If

            ' Whatever KeyAscii ends up as is written back. A 0 is marked Handled so the character
            ' is discarded.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        ' ==================================================================================================
        ' Evento...: cmdLocalizar_Click
        ' Objetivo.:  Exibir a tela de pesquisa de setores
        ' ==================================================================================================
        Try
            ' Sectors are listed by group code, then by ID. "setores_det" is one of the two table
            ' names SetaCodigo handles.
            frmLocalizadorGeral.SetParametros("setores_det", "Classificação setores", Me, "ORDER BY `idsetores_gru` ASC, `id` ASC ")
            frmLocalizadorGeral.Show()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizarSetoresGru_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarSetoresGru.Click
        ' ==================================================================================================
        ' Evento...: cmdLocalizarSetoresGru_Click
        ' Objetivo.: Exibir a tela de localizaçao de grupos de setores
        ' ==================================================================================================
        Try
            ' "setores_gru" matches the group branch of SetaCodigo, and no ordering clause is
            ' given.
            frmLocalizadorGeral.SetParametros("setores_gru", "Grupos de setores", Me, "")
            frmLocalizadorGeral.Show()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        ' ==================================================================================================
        ' Evento...: cmdFechar_Click
        ' Objetivo.: Fecha formulário, independentemente do status, sem
        ' qualquer questionamento ou dúvida.  (Forçado!!)
        ' ==================================================================================================
        Try
            'Chamar rotina para fechar o formulário
            lClose()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        ' ==================================================================================================
        ' Evento...: cmdExcluir_Click
        ' Objetivo.: Confirma e chama rotina para excluir setores
        ' ==================================================================================================
        Dim objSetoresDet As New entidadeSetoresDet
        Try

            ' A txtId of "0" means no sector is loaded, so the button does nothing.
            If Trim$(txtId.Text) <> "0" Then

                '==========================================================================
                'Valida operação de exclusão
                '--------------------------------------------------------------------------
                vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja excluir este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                ' Only Yes goes on. No and Cancel both leave the form unchanged.
                If vResp = DialogResult.Yes Then

                    '==========================================================================
                    'Chamar rotina para excluir os dados do setor
                    '--------------------------------------------------------------------------   
                    objSetoresDet.ID = Integer.Parse(txtId.Text, System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)

                    ' A failed delete shows up only as an exception inside lDelete. The user is
                    ' then offered deactivation instead, using an entity that carries only the ID.
                    If Not lDelete(objSetoresDet) Then
                        MessageBox.Show("Setor não pode ser excluído!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        vResp = MessageBox.Show("Esta operação não possui retorno!" & vbNewLine & vbNewLine & "Tem certeza de que deseja desativar este registro?", "Confirmação de Exclusão", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If vResp = DialogResult.Yes Then
                            ' lUpdate_1 sends the ID-only entity to Update_1. On success the
                            ' sector is reloaded so the status label shows what was stored.
                            If Not lUpdate_1(objSetoresDet) Then
                                MessageBox.Show("Setor não pode ser alterado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            Else
                                MessageBox.Show("Setor alterado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                SetaCodigo("setores_det", txtId.Text, txtIdSetoresGru.Text)
                            End If
                        ElseIf vResp = DialogResult.Cancel Then
                            Return
                        End If
                    Else
                        MessageBox.Show("Setor excluído com sucesso!", "Confirmação de Exclusão", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The Load handler is reused to reset the form. txtId goes back to "0" and
                        ' the description and status are cleared, while vNew and both group fields
                        ' keep their values.
                        Call frmCadSetoresDet_Load(Me, New System.EventArgs())
                    End If


                ElseIf vResp = DialogResult.Cancel Then
                    '----------------------------------------------------
                    ' Retorna para a tela sem fazer nada
                    '----------------------------------------------------
                    Return
                End If
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        ' ==================================================================================================
        ' Evento...: cmdSalvar_Click
        ' Objetivo.: Confirmação e chamada de rotinas para inserir ou
        ' editar um cadastro de setor
        ' ==================================================================================================
        Dim objSetoresDet As New entidadeSetoresDet
        Dim oRep As New repositorioSetoresDet
        Dim objsObjeto As Object

        Try

            ' vNew starts False and lClear never changes it, so on a freshly opened form, with
            ' txtId at "0", neither branch runs. Save does nothing until Novo is pressed or a
            ' sector is loaded through SetaCodigo.
            If vNew Then
                '---------------------------------------------------------------------------------
                'Ao informar um novo registro, é necessário verificar se a chave primária, neste
                'caso o ID, existe. CASO EXISTA, deve-se consistir e impedir o processamento para
                'evitar erros inesperados e manter a integridade do banco de dados
                '---------------------------------------------------------------------------------
                If txtId.Text = "0" Then

                    '----------------------------------------------------
                    'Não existe o registro... a operação pode continuar..
                    '----------------------------------------------------
                    If lInsert() Then
                        MessageBox.Show("Setor criada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        '----------------------------------------------------------------------------------
                        objsObjeto = oRep.SelectMax(objSetoresDet)

                        For Each objSetoresDet In objsObjeto
                            ' A null ID gives 0. SetaCodigo then reloads the sector and reformats
                            ' the ID.
                            txtId.Text = CInt(IIf(IsDBNull(objSetoresDet.ID), 0, objSetoresDet.ID))
                        Next
                        Call SetaCodigo("setores_det", txtId.Text)

                    Else
                        MessageBox.Show("Setor não pode ser criada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
            Else
                '----------------------------------------------------
                'é uma att....
                '----------------------------------------------------
                If txtId.Text <> "0" Then
                    If lUpdate() Then
                        MessageBox.Show("Setor atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        '----------------------------------------------------
                        'Atualiza o cadastro desse registro com os devidos dados (SÓ O CÓDIGO)
                        '----------------------------------------------------
                        '----------------------------------------------------------------------------------
                        Call SetaCodigo("setores_det", txtId.Text)
                    Else
                        MessageBox.Show("Setor não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        ' ==================================================================================================
        ' Evento...: cmdNovo_Click
        ' Objetivo.: Chama procedimento para limpar formulário para entrada de novos dados
        ' ==================================================================================================
        Try
            '----------------------------------------------------
            'Chamar rotina para limpar o form
            '----------------------------------------------------
            lNew()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadSetoresDet_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' ==================================================================================================
        ' Evento...: frmCadSetoresDet_FormClosed
        ' Objetivo.: Devolve o controle à tela de origem e, através do controle
        '            da variável vfrmOld, caso esta tela seja chamada direto do Menu
        '            Principal, reseta a tela anterior, forçando sua atualização.
        '            Vale destacar que ao utilizar esta rotina, é obrigatório a chamada
        '            da rotina SetaParametros para setar a variável vfrmOld antes
        '            da exibição da tela.
        ' ==================================================================================================
        Try

            '==========================================================================
            'Devolve o controlo ao Menu Principal ou à Tela que originou a chamada
            '--------------------------------------------------------------------------
            If Not vfrmOld Is Nothing Then
                ' Pairs with SetaParametros, which disabled this form while the sector screen was
                ' open.
                vfrmOld.Enabled = True
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With KeyPreview on, this form-level handler sees keys before the focused control. Esc (27)
    ''' closes the form through cmdFechar without asking; Enter (13) goes to TabEnter.
    ''' </summary>
    Private Sub frmCadSetoresDet_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ==================================================================================================
        ' Evento...: frmCadSetoresDet_KeyPress
        ' Objetivo.: Controla as teclas de funçao para ESC e Enter
        ' ==================================================================================================
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            '==========================================================================
            'Controla as teclas de funçao para ESC e Enter
            '--------------------------------------------------------------------------
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                '----------------------------------------------------
                'altera o enter por tab
                '----------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If

            '----------------------------------------------------
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' vNew must be set here because lClear leaves it untouched.
    ''' </summary>
    Private Sub lNew()
        ' ==================================================================================================
        ' Função...: lNew
        ' Objetivo.: Inicializa o cadastro para inserção de um novo registro
        ' ==================================================================================================
        Try

            '==========================================================================
            'Seta a variável de manipulação de registros como Inserção
            '--------------------------------------------------------------------------
            vNew = True

            '==========================================================================
            'Chamar rotina para limpar o form
            '--------------------------------------------------------------------------
            lClear()

        Catch excecao As Exception
            '-----------------------------------------------------
            'não é necessário exibir mensagens de erro neste ponto
            '-----------------------------------------------------
        End Try
    End Sub

    ''' <summary>
    ''' txtId is reset to "0", which Save and Delete read as "no record loaded". vNew, the group
    ''' code and the group description are left as they are, so a new sector keeps the last group
    ''' shown.
    ''' </summary>
    Private Sub lClear()
        ' ==================================================================================================
        ' Função...: lClear
        ' Objetivo.: Também utilizado para inicializar o formulário de cadastro, é rotina obrigatória sempre que
        '             pretende-se limpar o formulário, como é o caso da rotina Novo_Click
        ' ==================================================================================================
        Try
            '----------------------------------------------------
            'Setar todos os componentes para o estado inicial
            '----------------------------------------------------
            txtId.Text = "0"
            txtDescricao.Text = String.Empty
            lblSituacao.Text = String.Empty

        Catch excecao As Exception
            '-----------------------------------------------------
            'não é necessário exibir mensagens de erro neste ponto
            '-----------------------------------------------------
        End Try
    End Sub

    Private Sub lClose()
        ' ==================================================================================================
        ' Função...: lClose
        ' Objetivo.: Rotina que possui o objetivo único e exclusivo de fechar o formulário ativo, em qualquer
        '            momento, independentemente do status em que esteja.
        ' ==================================================================================================
        Try
            '==========================================================================
            'Fecha o form
            '--------------------------------------------------------------------------
            Me.Close()
        Catch excecao As Exception
            '-----------------------------------------------------
            'não é necessário exibir mensagens de erro neste ponto
            '-----------------------------------------------------
        End Try
    End Sub

    ''' <summary>
    ''' Must be called before the form is shown. It disables the calling form, and FormClosed
    ''' re-enables the form stored here.
    ''' </summary>
    Public Sub SetaParametros(ByRef frmOld As System.Windows.Forms.Form)
        ' ==================================================================================================
        ' Evento...: SetaParametros
        ' Objetivo.: Seta parâmetros para retorno de dados da tela chamadora e demais
        ' configurações para exibir a tela
        ' ==================================================================================================
        Try

            '==========================================================================
            'Recebe parâmetros da tela chamadora
            '--------------------------------------------------------------------------
            vfrmOld = frmOld
            vfrmOld.Enabled = False

        Catch excecao As Exception
            '-----------------------------------------------------
            'não é necessário exibir mensagens de erro neste ponto
            '-----------------------------------------------------
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from a sector ("setores_det") or a sector group ("setores_gru") looked up by
    ''' alngId_A. Any exception is swallowed without a message, so a failed load can leave the
    ''' fields partly filled.
    ''' </summary>
    Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
        ' ==================================================================================================
        ' Evento...: SetaCodigo
        ' Objetivo.: Seta o código retornado ao localizador
        ' ==================================================================================================
        Dim objsObjeto As Global.System.Object
        Dim objSetoresDet As New entidadeSetoresDet
        Dim oRepSetoresDet As New repositorioSetoresDet
        Dim objSetoresGru As New entidadeSetoresGru
        Dim oRepSetoresGru As New repositorioSetoresGru
        Try
            ' Table names are compared upper-cased, so any casing matches. An unknown name does
            ' nothing.
            If astrTabela.ToUpper = "SETORES_DET" Then
                '----------------------------------------------------
                'busca setores_det
                '----------------------------------------------------
                objSetoresDet.ID = alngId_A
                objsObjeto = oRepSetoresDet.Select(objSetoresDet)
                If objsObjeto.Count > 0 Then
                    ' Each returned row overwrites the fields, so with several rows the last one
                    ' is shown. With none, the message below appears and the fields keep what they
                    ' had.
                    For Each objSetoresDet In objsObjeto
                        ' The ID is shown without group separators, so 1234 stays "1234" and the
                        ' conversions in Salvar and Excluir read it back. A null ID shows as 0.
                        txtId.Text = Format(Convert.ToInt64(IIf(IsDBNull(objSetoresDet.ID), 0, objSetoresDet.ID)), "0")
                        txtIdSetoresGru.Text = Format(Convert.ToInt64(IIf(IsDBNull(objSetoresDet.IDSETORES_GRU), 0, objSetoresDet.IDSETORES_GRU)), "0")
                        txtDescricao.Text = Trim$(IIf(IsDBNull(objSetoresDet.DESCRICAO), "", objSetoresDet.DESCRICAO))
                        ' A null situation shows as "Ativo", and a null user ID is passed to
                        ' BuscaNomeUsuario as 0.
                        lblSituacao.Text = "Situação: " & Trim$(IIf(IsDBNull(objSetoresDet.SITUACAO), "Ativo", objSetoresDet.SITUACAO)) & "  -  último acesso: " & BuscaNomeUsuario(IIf(IsDBNull(objSetoresDet.IDUSUARIOS), 0, objSetoresDet.IDUSUARIOS))
                        '----------------------------------------------------
                        'ativa tela de alterecao
                        '----------------------------------------------------
                        vNew = False
                        ' Running the Leave handler looks up the group by the code just shown and
                        ' fills its description. This re-enters SetaCodigo with "setores_gru".
                        Call txtIdSetoresGru_Leave(txtIdSetoresGru, New System.EventArgs())
                        txtDescricao.Focus()
                    Next
                Else
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            ElseIf astrTabela.ToUpper = "SETORES_GRU" Then
                '----------------------------------------------------
                'busca setores_gru
                '----------------------------------------------------
                objSetoresGru.ID = alngId_A
                objsObjeto = oRepSetoresGru.Select(objSetoresGru)
                If objsObjeto.Count > 0 Then
                    For Each objSetoresGru In objsObjeto
                        txtIdSetoresGru.Text = Format(Convert.ToInt64(IIf(IsDBNull(objSetoresGru.ID), 0, objSetoresGru.ID)), "0")
                        txtDsSetoresGru.Text = Trim$(IIf(IsDBNull(objSetoresGru.DESCRICAO), "", objSetoresGru.DESCRICAO))
                    Next

                Else
                    ' When the group is not found, txtDsSetoresGru keeps its previous text.
                    MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        Catch excecao As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Any exception, including a non-numeric group code, makes this return False.
    ''' </summary>
    Private Function lInsert() As Boolean
        ' ==================================================================================================
        ' Evento...: lInsert
        ' Objetivo.: Função booleana que processa a inserção de um novo registro
        ' ==================================================================================================
        Dim objSetoresDet As New entidadeSetoresDet
        Dim oRep As New repositorioSetoresDet
        Try
            '----------------------------------------------------
            'Limpa espaços desnecessárias
            '----------------------------------------------------
            objSetoresDet.IDSETORES_GRU = Integer.Parse(Trim(IIf(String.IsNullOrEmpty(txtIdSetoresGru.Text), "0", txtIdSetoresGru.Text)), System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)
            ' Single quotes are escaped before reaching the repository, e.g. D'AGUA becomes
            ' D\'AGUA. An empty box picks " ", which the outer Trim reduces to an empty string.
            objSetoresDet.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' A new sector always starts as "Ativo".
            objSetoresDet.SITUACAO = "Ativo"
            ' vUsuario.ID is text, and an empty one is stored as user 0.
            objSetoresDet.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            '----------------------------------------------------
            'Insere objeto e retorna id
            '----------------------------------------------------
            oRep.Insert(objSetoresDet)

            Return True
        Catch excecao As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends ID, group and description from the form. An empty ID or group is sent as 0, and any
    ''' exception yields False.
    ''' </summary>
    Private Function lUpdate() As Boolean
        ' ==================================================================================================
        ' Função...: lUpdate
        ' Objetivo.: Função booleana que processa a atualização de um registro
        ' ==================================================================================================
        Dim objSetoresDet As New entidadeSetoresDet
        Dim oRep As New repositorioSetoresDet
        Try
            objSetoresDet.ID = Integer.Parse(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)), System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)
            objSetoresDet.IDSETORES_GRU = Integer.Parse(Trim(IIf(String.IsNullOrEmpty(txtIdSetoresGru.Text), "0", txtIdSetoresGru.Text)), System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)
            objSetoresDet.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' Update always writes "Ativo", whatever situation the record held, so saving an
            ' existing sector stores it as active.
            objSetoresDet.SITUACAO = "Ativo"
            objSetoresDet.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))
            '----------------------------------------------------
            'Atualiza objeto
            '----------------------------------------------------
            oRep.Update(objSetoresDet)

            Return True
        Catch excecao As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes the entity straight to Update_1. Any exception yields False.
    ''' </summary>
    Private Function lUpdate_1(ByRef objSetoresDet As entidadeSetoresDet) As Boolean
        ' ==================================================================================================
        ' Função...: lUpdate_1
        ' Objetivo.: Função booleana que processa a atualização de um registro
        ' ==================================================================================================
        Dim oRep As New repositorioSetoresDet
        Try

            '----------------------------------------------------
            'Atualiza objeto
            '----------------------------------------------------
            oRep.Update_1(objSetoresDet)

            Return True
        Catch excecao As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes the entity straight to Delete. Any exception yields False, which the caller treats as
    ''' "cannot be deleted".
    ''' </summary>
    Private Function lDelete(ByRef objSetoresDet As entidadeSetoresDet) As Boolean
        ' ==================================================================================================
        ' Evento...: lDelete
        ' Objetivo.: Função booleana que processa a exclusão de um registro
        ' ==================================================================================================
        Dim oRep As New repositorioSetoresDet
        Try
            '----------------------------------------------------
            'Exclui objeto
            '----------------------------------------------------
            oRep.Delete(objSetoresDet)

            Return True
        Catch excecao As Exception
            Return False
        End Try
    End Function

End Class
