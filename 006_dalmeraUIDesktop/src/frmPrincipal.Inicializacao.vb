' Runs the main window's startup after login: it resolves the system id, asks for a regional,
' records a login trace row, then runs a chain of checks (auto-update, tariff flag, digital
' certificate, automatic service, unsent NF3e, pending reaviso deliveries) before the database
' maintenance routines. A timer repeats the automatic-service check at an interval read from app
' settings. Menu permissions are applied by walking the MenuStrip tree recursively and setting
' Enabled and Visible on items whose uppercased names match permission records. Two helpers query
' through the generic query repository to decide business-day status and whether the monthly
' reaviso delivery already ran, and the remaining handlers open registration forms owned by this
' window.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared


Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The order of steps matters here: vintIdSistema is filled before configMenus reads it, and
    ''' the user and company values go into Env before the trace insert and the later checks. Any
    ''' exception jumps to the single outer Catch, which skips every step that remains.
    ''' </summary>
    Private Sub frmPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim vEntidadeSistema As New dalmera.ENTIDADE.entidadeSistema
        Dim vRepositorioSistema As New dalmera.BLL.Repositorio.repositorioSistema
        Dim vEntidadeRastreamento As New dalmera.ENTIDADE.entidadeRastreamento
        Dim vRepositorioRastreamento As New dalmera.BLL.Repositorio.repositorioRastreamento

        Dim result As Object

        Dim vFrmAguarde As New frmAguarde("Validando Informações do Sistema...")

        AddHandler Application.ApplicationExit, AddressOf AppExit
        AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf ProcessExit

        Try
            'App Registro de Manutenção
            '-----------------------------------------------------------            
            Try
                'Quebra com o decorrer do tempo
                GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(Crypt("YOUR_ENCRYPTED_GEMBOX_LICENSE_KEY"))
            Catch err As Exception

            End Try

            ' The update timer is turned off for the duration of startup, so no update tick runs
            ' during the checks; it is turned back on only inside the auto-update branch further
            ' down.
            If TimerCheckUpdate.Enabled Then TimerCheckUpdate.Enabled = False

            'Fechar o frm Login
            frmLogin.Close()


            ' Builds the table prefix from the app setting plus an underscore, e.g. a setting of
            ' "abc" gives "abc_". A missing setting concatenates as an empty string, which leaves
            ' just "_".
            vEntidadeSistema.PREFIXO_TABELAS = System.Configuration.ConfigurationManager.AppSettings("prefixo_bd_principal") & "_"

            ' result is declared as Object, so with Option Strict Off the Count call and the
            ' enumeration below are resolved at run time.
            result = vRepositorioSistema.Select(vEntidadeSistema)

            If result.Count <> 0 Then
                ' When several rows come back, the last one's ID wins. With no rows, vintIdSistema
                ' keeps whatever value it already had.
                For Each _entidade As dalmera.ENTIDADE.entidadeSistema In result
                    vintIdSistema = _entidade.ID
                Next
            End If

            'Mostra nome da versao
            labelVersaoSistema.Text = Application.ProductVersion

            labelHostname.Text = vMySqlHostName

            'Nome Username
            labelUsername.Text = vUsuario.NOME

            ' The dialog is modal, so the labels below read their values only after the regional
            ' selection is closed.
            frmSelecionarRegional.ShowDialog()

            'Nome Database
            labelNomeDatabase.Text = vMySqlDataBase

            ' Overwrites the value assigned just above, so the label shows the table prefix
            ' followed by the company sigla, e.g. "abc_" plus "XYZ" gives "abc_XYZ".
            labelNomeDatabase.Text = vEntidadeSistema.PREFIXO_TABELAS & GetConfig("empresa.sigla", Nothing, Nothing, "")


            'Mostra nome frm Aguarde    
            vFrmAguarde.Show(Me)

            'SESSÃO -----------------------------------------------------------------------------

            '##################################################--INSERT = TABELA RASTREAMENTO--###################################################------------------
            'Rotina de Geração de Log/Rastreamento
            dalmera.Domain.Settings.Env.GetInstance().CodigoUsuario = vUsuario.ID

            'Pega a sigla da empresa e salva na variável de ambiente
            dalmera.Domain.Settings.Env.GetInstance().SiglaEmpresa = GetConfig("empresa.sigla", Nothing, Nothing, "")

            ' The trace row records when, who, from which machine (name and MAC) and with which
            ' application version the login happened.
            vEntidadeRastreamento.DATA = DateTime.Now
            vEntidadeRastreamento.DESCRICAO = "Entrou no sistema."
            vEntidadeRastreamento.COD_USUARIO = vUsuario.ID
            vEntidadeRastreamento.LOGIN_USUARIO = vUsuario.LOGIN
            vEntidadeRastreamento.NOME_COMPUTADOR = My.Computer.Name
            vEntidadeRastreamento.MAC_ADDRESS = GetMacAddress()
            vEntidadeRastreamento.VERSAO = Application.ProductVersion

            ' The login is recorded before any of the validations. If the insert throws, the outer
            ' Catch skips everything after it, including the update and NF3e checks.
            vRepositorioRastreamento.Insert(vEntidadeRastreamento)
            '##################################################################################################################################################

            'carrega variáveis com informações a ser utilizada
            CarregaDadosVariavel()

            'inicia o processo de atualização
            If (GetConfig("atualizacao.automatica", Nothing, Nothing, "")) Then
                ' The updater is configured only when no debugger is attached, so debug sessions
                ' never start an update check.
                If (Not System.Diagnostics.Debugger.IsAttached) Then
                    ' The entry assembly's name is lowercased before it is handed to the updater
                    ' module.
                    AutoUpdate.modPrincipal.strAssemblyName = System.Reflection.Assembly.GetEntryAssembly().GetName().Name.ToLower()
                    AutoUpdate.modPrincipal.strNomeSistema = vstrNomeSistema
                    AutoUpdate.modPrincipal.intIdEmpresa = gintEmpresa_Codigo
                    AutoUpdate.modPrincipal.intIdUsuario = vUsuario.ID

                    ' Clears any previously announced update before the new check starts.
                    AutoUpdate.modUpdate.strAtualizacaoDisponivel = ""

                    ' The timer is re-enabled and the initial-check flag is raised before
                    ' IniciaVerificacao runs, so the updater sees this as its first verification.
                    TimerCheckUpdate.Enabled = True
                    AutoUpdate.modUpdate.bolVerificacaoInicial = True

                    ' The setting defaults to False, so when it is absent the HTTP source is used.
                    ' When it is true, the local repository path is read first.
                    If (Not GetConfig("autoUpdate.redeLocal", False, Nothing, "")) Then
                        'Versão AutoUpdate: versão buscando no site
                        AutoUpdate.modUpdate.IniciaVerificacao("N", AutoUpdate.modPrincipal.TipoUpdate.Http)

                    Else
                        'Versão AutoUpdate: versão buscando na rede local (configurar PATH no arquivo "..\bin\fatd-faturamento.ini")
                        AutoUpdate.modPrincipal.strRemotePath = GetConfig("autoUpdate.caminhoRepositorio", "", Nothing, "")
                        ' strRemotePath has to be assigned before the Local verification starts,
                        ' because that is where the local source is configured.
                        AutoUpdate.modUpdate.IniciaVerificacao("N", AutoUpdate.modPrincipal.TipoUpdate.Local)
                    End If
                End If
            End If

            'Valida a lista de UCS que foram informadas uma bandeira diferente da conta 
            '------------------------------------------------------------------------------
            If Not ValidaBandeira() Then
                ' The flag is stored in the shared vValidacaoBandeira so other code can read the
                ' outcome; a failed validation also produces a single informational message.
                vValidacaoBandeira = False
                'Se a validação estiver como False, significa que a nota fiscal não pode ser gerada pois a uc está com bandeira. Validar...
                MessageBox.Show("Foi feito uma verificação e constatado que o valor de Bandeira encontra-se divergente. Favor, validar! ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                vValidacaoBandeira = True
            End If

            '------------------------------------------------------------------------------
            'Sessão da Validação do Certificado Digital da Empresa
            '------------------------------------------------------------------------------
            If Not String.IsNullOrEmpty(ValidaCertificadoDigitalEmpresa()) Then
                ' ValidaCertificadoDigitalEmpresa is evaluated a second time to get the text that
                ' is shown, so its work runs twice whenever the result is non-empty.
                MessageBox.Show($"{ValidaCertificadoDigitalEmpresa()}", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            '------------------------------------------------------------------------------


            'Sessão da Verificação do Processamento Automático 
            '------------------------------------------------------------------------------
            IniciarVerificacaoServicoAutomatico()

            '------------------------------------------------------------------------------

            'SESSAO DA VERIFICAÇÃO DE NF3E NÃO GERADAS/ENVIADAS (EM LINHA DE PRODUÇÃO)          
            '-----------------------------------------------------------------------------------
            Dim vValidaNF3e As Long = 0

            ' The result is read as a three-way code: -1 means the check itself failed, a positive
            ' value is the count of unsent invoices, and 0 means none were found.
            vValidaNF3e = VerificarNF3eNaoGeradas()

            If vValidaNF3e = -1 Then
                'Foram encontrados erros na verificação
                MessageBox.Show("Foram encontrados erros na verificação de NF3e não geradas/ enviadas. Favor, validar o motivo com a TI Local! ", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf vValidaNF3e > 0 Then
                'Foram encontradas NF3e não geradas
                txtMsgNF3e.Visible = True
                ' With a count of 3, for example, this produces "Existe(m) 3 fatura(s) NF3e não
                ' enviada(s) ! ". The box is made read-only, so it serves only as a visible
                ' warning.
                txtMsgNF3e.Text = "Existe(m) " & vValidaNF3e & " fatura(s) NF3e não enviada(s) ! "
                txtMsgNF3e.Enabled = True
                txtMsgNF3e.ForeColor = Color.Red
                txtMsgNF3e.ReadOnly = True


                MessageBox.Show("Foi feito uma verificação e constatado que existe(m) " & vValidaNF3e & " fatura(s) NF3e não enviada(s) !", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'Não foram encontradas faturas NF3e não geradas/não enviadas
                txtMsgNF3e.Visible = False
                ' The text is cleared along with hiding the box, so no stale count remains from an
                ' earlier state.
                txtMsgNF3e.Text = ""

            End If
            '-----------------------------------------------------------------------------------

            'Carregar configurações do menu  
            '------------------------------------------------------------------------------
            If vUsuario.LOGIN <> "admin" And vUsuario.LOGIN <> "suporte" Then
                ' Only users other than admin and suporte whose PERFIL_MENU is above 0 get
                ' permission filtering. A profile of 0 leaves the menus exactly as designed.
                If (vUsuario.PERFIL_MENU > 0) Then
                    Me.configMenus()
                End If
            Else
                ' The admin and suporte logins skip permission filtering and are the only ones
                ' that get mnuNewCadastros made visible here.
                Me.mnuNewCadastros.Visible = True
            End If
            '------------------------------------------------------------------------------

            If (vUsuario.LOGIN <> "admin" And vUsuario.LOGIN <> "suporte") Then
                ' For all other logins the maintenance menu is both disabled and hidden.
                Me.mnuManutencao.Enabled = False
                Me.mnuManutencao.Visible = False


                Dim vSqlQuery As String = ""

                ' Cria uma Entidade
                Dim vEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
                Dim vRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

                ' Joins concorte to nf twice: once on numnf and mesano as the reaviso invoice, and
                ' once on fat_numnf and fat_anomes_fat as the linked invoice. A row qualifies if
                ' it has situation R with the grafica or impressao flag set and a linked invoice
                ' that has dataapr. It also qualifies if it has situation E, its dataentrega
                ' differs from the linked dataapr, and the linked anomes_fat is above '202403' by
                ' text comparison.
                vSqlQuery += " SELECT `concorte`.`zona`, " & vbCrLf
                vSqlQuery += "        `concorte`.`livro`, " & vbCrLf
                vSqlQuery += "        `concorte`.`conta`, " & vbCrLf
                vSqlQuery += "        `concorte`.`cons_id`, " & vbCrLf
                vSqlQuery += "        `concorte`.`unid_id`, " & vbCrLf
                vSqlQuery += "        `concorte`.`numnf`, " & vbCrLf
                vSqlQuery += "        `concorte`.`mesano`, " & vbCrLf
                vSqlQuery += "        `concorte`.`fat_numnf`, " & vbCrLf
                vSqlQuery += "        `concorte`.`fat_anomes_fat`, " & vbCrLf
                vSqlQuery += "        `concorte`.`datareav`, " & vbCrLf
                vSqlQuery += "        `concorte`.`dataentrega`, " & vbCrLf
                vSqlQuery += "        `nf_reaviso`.`codclas`, " & vbCrLf
                vSqlQuery += "        `nf_vinculada`.`dataapr` " & vbCrLf
                vSqlQuery += " FROM `concorte`" & vbCrLf
                vSqlQuery += " LEFT JOIN `nf` `nf_reaviso`   ON `concorte`.`numnf`     = `nf_reaviso`.`numnf`   AND `concorte`.`mesano`         = `nf_reaviso`.`mesano`" & vbCrLf
                vSqlQuery += " LEFT JOIN `nf` `nf_vinculada` ON `concorte`.`fat_numnf` = `nf_vinculada`.`numnf` AND `concorte`.`fat_anomes_fat` = `nf_vinculada`.`anomes_fat`" & vbCrLf
                vSqlQuery += " WHERE (`concorte`.`sit` = 'R' AND (`concorte`.`grafica` = 1 OR `concorte`.`impressao` = 1) AND `nf_vinculada`.`dataapr` IS NOT NULL)" & vbCrLf
                vSqlQuery += "    OR (`concorte`.`sit` = 'E' AND `concorte`.`dataentrega` <> `nf_vinculada`.`dataapr` AND `nf_vinculada`.`anomes_fat` > '202403') " & vbCrLf

                ' The full SQL text travels in QUERY_NAME, and Consultar returns its rows as a
                ' DataTable.
                vEntidade.QUERY_NAME = vSqlQuery

                ' Constroi um datatable
                Dim dataReaviso As DataTable = vRepositorio.Consultar(vEntidade)

                ' Only when at least one row qualifies is the delivery form opened in automatic
                ' mode.
                If dataReaviso.Rows.Count > 0 Then

                    Dim vFrmEntregaReaviso As New frmEntregaReaviso
                    vFrmEntregaReaviso.sExecutaAutomatico = True
                    ' The delivery date is the last day of the current month and year, with the
                    ' day number supplied by UltimoDiaMes.
                    vFrmEntregaReaviso.sDataEntregaAutomatica = New DateTime(Now.Year, Now.Month, UltimoDiaMes(Now.Month, Now.Year))
                    vFrmEntregaReaviso.Show(Me)
                    ' The form is closed right after Show, so the automatic delivery depends on
                    ' whatever the form does while it is being shown.
                    vFrmEntregaReaviso.Close()


                End If
            End If

            ' The wait form is closed before the database update routines run, so those routines
            ' run with no wait indicator on screen.
            vFrmAguarde.Close()

            'BUSCA ATUALIZAÇÕES AUTOMÁTICAS DE TAREFAS NO BANCO DE DADOS
            'CHAMADAS DE ROTINAS DIRETO NO BD PARA GERAR INFORMAÇÕES/VALORES (SEM QUE AS TABELAS AFETEM AS ROTINAS NORMAIS DO SISTEMA)
            'EXEMPLO COLOQUEI AQUI UMA ATUALIZAÇÃO DE CLASSE QUE TINHA IDS DUPLICADOS
            '----------------------------------------------------------
            Call AtualizaBancoDeDados()
            Call AtualizaBancoDeDados_View()

        Catch ex As Exception
            ' The message takes its text from Err.Description. The wait form is closed here as
            ' well, because the normal close further up was skipped.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRecebimentos_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            'Fecha Formulário de Aguarde
            vFrmAguarde.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each tick repeats the same service check that runs once at startup.
    ''' </summary>
    Private Sub TimerServico_Tick(sender As Object, e As EventArgs) Handles TimerServico.Tick
        VerificarServicoAutomatico()
    End Sub

    ''' <summary>
    ''' Reads the interval in milliseconds from app settings, starts the timer and checks once
    ''' immediately, so the first timer-driven check only comes a full interval later.
    ''' </summary>
    Private Sub IniciarVerificacaoServicoAutomatico()

        Dim intervalo As String = System.Configuration.ConfigurationManager.AppSettings("IntervaloValidacaoServico")

        Dim timerInterval As Integer

        ' Usando TryParse para definir o intervalo de tempo do timer
        If Not Integer.TryParse(intervalo, timerInterval) OrElse timerInterval <= 0 Then
            ' Any unparsable, zero or negative setting falls back to this value. For example,
            ' "abc" or "0" gives 7200000 ms, while "600000" is used as is (10 minutes).
            timerInterval = 7200000 ' Valor padrão corresponde a 2 horas
        End If

        ' Timer com o Valor Referente ao Intervalo de Tempo
        TimerServico.Interval = timerInterval
        ' Start is called before the immediate check, so the timer is already running even if that
        ' first check shows a message box.
        TimerServico.Start()

        ' Validação na inicialização
        VerificarServicoAutomatico()

    End Sub


    ''' <summary>
    ''' Shows a message only when ValidaServicoAutomatico returns False and stays silent otherwise.
    ''' </summary>
    Private Sub VerificarServicoAutomatico()


        If Not ValidaServicoAutomatico() Then
            'Informar ao usuário que o serviço automático está indisponível
            MessageBox.Show("Foi feito uma verificação e constatado que o Serviço de Arrecadação automática encontra-se fora. Favor, validar o motivo com a TI Local!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the date is a business day, meaning a weekday with no row in feriados.
    ''' Despite its name, vDiaFeriado = True here means the day is a business day. Weekends return
    ''' False without querying the database, and any exception also returns False after showing an
    ''' error message.
    ''' </summary>
    Public Function verificarProximoDiaUtil(ByVal dataAtual As Date) As Boolean

        Dim retorno As Boolean
        Dim vIntSabado As Integer = 6
        Dim vIntDomingo As Integer = 0
        Dim vDiaFeriado As Boolean

        'Cria uma Entidade
        Dim vEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim vRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            Cursor.Current = Cursors.WaitCursor

            ' DayOfWeek maps Sunday to 0 and Saturday to 6, matching the two constants above; a
            ' Saturday, for example, gives 6 and is rejected.
            Dim vDiaSemana As Integer = dataAtual.DayOfWeek

            If vDiaSemana = vIntSabado Or vDiaSemana = vIntDomingo Then
                vDiaFeriado = False
            Else
                vDiaFeriado = True
            End If

            'Verificar se o dia é feriado
            If vDiaFeriado Then

                Dim vSQLQuery As String

                vSQLQuery = "SELECT * "
                vSQLQuery += "FROM feriados "
                ' The date is formatted as yyyy-MM-dd, so it is compared with the feriados data
                ' column as text in that form.
                vSQLQuery += "WHERE data = '" & Format(dataAtual, "yyyy-MM-dd") & "' "

                vEntidade.QUERY_NAME = vSQLQuery

                ' Constroi um datatable
                Dim dataFeriado As DataTable = vRepositorio.Consultar(vEntidade)

                ' Any matching holiday row makes the day a non-business day.
                If dataFeriado.Rows.Count > 0 Then
                    vDiaFeriado = False
                Else
                    vDiaFeriado = True
                End If

            End If

            retorno = vDiaFeriado

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor.Current = Cursors.Default
            retorno = False
        End Try

        Return retorno
    End Function

    'Função utilizada para verificar se já entrgou os reavisos '
    Public Function EntregaReaviso(ByVal dataAtual As Date) As Boolean

        ' Returns True when no execucao_automatica row for the 'ENTREGAREAVISO' function exists in
        ' the month of dataAtual, meaning this month's delivery is still pending. It returns False
        ' when such a row exists or when the query fails.
        Dim vDiaEntregaReaviso As Boolean
        Dim vSQLQuery As String

        'Cria uma Entidade
        Dim vEntidade As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim vRepositorio As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            vDiaEntregaReaviso = False

            Cursor.Current = Cursors.WaitCursor


            vSQLQuery = "SELECT * "
            vSQLQuery += "FROM execucao_automatica "
            vSQLQuery += "WHERE funcao = 'ENTREGAREAVISO' "
            ' The first seven characters of data_execucao are compared with "yyyy-MM", so only the
            ' year and month count and the day is ignored.
            vSQLQuery += "AND Substring(data_execucao,1,7) = '" & Format(dataAtual, "yyyy-MM") & "' "

            vEntidade.QUERY_NAME = vSQLQuery

            ' Constroi um datatable
            Dim dataExecucaoAutomatica As DataTable = vRepositorio.Consultar(vEntidade)

            ' A month with no execution rows at all counts as not yet delivered.
            If dataExecucaoAutomatica.Rows.Count <= 0 Then
                vDiaEntregaReaviso = True
            End If

            Cursor.Current = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            vDiaEntregaReaviso = False
            Cursor.Current = Cursors.Default
        End Try

        Return vDiaEntregaReaviso

    End Function


    ''' <summary>
    ''' Loads the detail permissions for the current system id and the user's menu profile, then
    ''' applies each record to MenuPrincipal by item name. Errors are swallowed, so if a failure
    ''' occurs partway through, the menus stay as far as they had been changed.
    ''' </summary>
    Private Sub configMenus()
        Dim entidade As New dalmera.ENTIDADE.entidadePermissaoMenuDet()
        Dim repositorio As New dalmera.BLL.Repositorio.repositorioPermissaoMenuDet()

        Try
            entidade.ID_SISTEMA = vintIdSistema
            entidade.ID_PERMISSAO = vUsuario.PERFIL_MENU

            'Obtem as permissões para um determinado usuário
            Dim result As Object = repositorio.Select(entidade)
            If result.Count > 0 Then
                For Each itemMenuDet As dalmera.ENTIDADE.entidadePermissaoMenuDet In result
                    ' HABILITADO drives both enabled and visible state, so a denied option is
                    ' hidden rather than shown greyed out.
                    setMenuEnabled(MenuPrincipal, itemMenuDet.NAME, itemMenuDet.HABILITADO)
                Next
            End If

        Catch ex As Exception
            ' Algo de errado aconteceu
        End Try

    End Sub

    ''' <summary>
    ''' Uppercases each item's name but leaves pMenuOptionName as it is, so a match needs the
    ''' permission name to already be in uppercase. Each top-level item is checked and then its
    ''' whole subtree is searched, so every item with the matching name at any depth is changed.
    ''' </summary>
    Public Sub setMenuEnabled(ByRef pMenu As MenuStrip, pMenuOptionName As String, pEnabled As Boolean)
        Try
            For Each mnuItem As ToolStripMenuItem In pMenu.Items
                ' The loop variable is typed ToolStripMenuItem, so it expects every top-level item
                ' of the strip to be a menu item.
                If mnuItem.Name.ToUpper = pMenuOptionName Then
                    mnuItem.Enabled = pEnabled
                    mnuItem.Visible = pEnabled
                End If

                setChildNodes(mnuItem, pMenuOptionName, pEnabled)
            Next
        Catch ex As Exception
            'Alguma coisa errada aconteceu
        End Try
    End Sub


    ''' <summary>
    ''' Searches one drop-down level and then recurses into each non-separator child. Because d is
    ''' late bound here, members such as Name and Enabled are resolved at run time.
    ''' </summary>
    Private Sub setChildNodes(ByVal pDropDownItem As ToolStripDropDownItem, ByVal pMenuOptionName As String, ByVal pEnabled As Boolean)

        Try
            For Each d In pDropDownItem.DropDownItems
                'Verifica se é o proprio menu ou se é uma opção de separação, caso não seja uma opção disponível execute a inspeção de item novamente
                If TypeOf d Is ToolStripSeparator Then
                    ' A separator can be matched by name as well, but it has no children, so the
                    ' recursion stops at it.
                    If d.Name.ToUpper = pMenuOptionName Then
                        d.Enabled = pEnabled
                        d.Visible = pEnabled
                    End If
                Else
                    If d.Name.ToUpper = pMenuOptionName Then
                        d.Enabled = pEnabled
                        d.Visible = pEnabled
                    End If

                    ' Recursion descends the whole drop-down tree, so a name that appears in
                    ' several branches is updated in all of them.
                    setChildNodes(d, pMenuOptionName, pEnabled)
                End If
            Next
        Catch ex As Exception
            'Alguma coisa inesperada aconteceu
        End Try


    End Sub


    ''' <summary>
    ''' Each click creates a new, non-modal form owned by this window, so repeated clicks open
    ''' separate instances. The same pattern holds for the handlers below.
    ''' </summary>
    Private Sub mnuCadastros_UnidadesConsumidoras_Click(sender As Object, e As EventArgs) Handles mnuCadastros_UnidadesConsumidoras.Click
        Try
            Dim vFrmCadastroConsumidor As New frmCadastroConsumidor
            vFrmCadastroConsumidor.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Enderecos_Cidades_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Enderecos_Cidades.Click
        Try
            Dim vFrmCadastroCidades As New frmCadastroCidades
            vFrmCadastroCidades.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Enderecos_Distritos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Enderecos_Distritos.Click
        Try
            Dim vFrmCadastroDistritos As New frmCadastroDistritos
            vFrmCadastroDistritos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Enderecos_Bairros_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Enderecos_Bairros.Click
        Try
            Dim vFrmCadastroBairros As New frmCadastroBairros
            vFrmCadastroBairros.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Enderecos_Logradouros_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Enderecos_Logradouros.Click
        Try
            Dim vFrmCadastroLogradouros As New frmCadastroLogradouros
            vFrmCadastroLogradouros.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Enderecos_Transferencias_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Enderecos_Transferencias.Click
        Try
            Dim vfrmCadastroTransferencias As New frmCadastroTransferencias
            vfrmCadastroTransferencias.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Auxiliares_Bancos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Bancos.Click
        Try
            Dim vFrmCadastroBancos As New frmCadastroBancos
            vFrmCadastroBancos.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub mnuCadastros_Auxiliares_Classes_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Classes.Click
        Try
            Dim vFrmCadastroClasses As New frmCadastroClasses
            vFrmCadastroClasses.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Auxiliares_Cargas_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Cargas.Click
        Try
            Dim vFrmCadastroEquipamentosCargas = New frmCadastroEquipamentosCargas
            ' SetaEquipCarga receives this window before Show, so the form has its caller
            ' reference available while it is being shown.
            vFrmCadastroEquipamentosCargas.SetaEquipCarga(Me)
            vFrmCadastroEquipamentosCargas.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Auxiliares_ConveniosTaxasDiversos_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_ConveniosTaxasDiversos.Click
        Try
            Dim vFrmCadastroConvenios = New frmCadastroConvenios
            vFrmCadastroConvenios.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub mnuCadastros_Auxiliares_Executores_Click(sender As Object, e As EventArgs) Handles mnuCadastros_Auxiliares_Executores.Click
        Try
            Dim vFrmCadastroExecutores As New frmCadastroExecutores
            vFrmCadastroExecutores.Show(Me)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
