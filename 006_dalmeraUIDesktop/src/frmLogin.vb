' Runs the desktop application's startup and sign-in. The Load handler checks the framework and
' connection string, reads the database settings from the current user's registry key and tests
' the MySQL connection. It then either handles a /u: /s: [/f:] command line or prepares the form
' for manual entry, and along the way it reports version changes, removes leftover update files
' and downloads the update library if it is absent. Every successful sign-in, from the command
' line or from btEntrar, fills the shared vUsuario object, with two built-in logins handled apart
' from users looked up through repositorioUsuario. The registry value UltimoLoginUtilizado
' connects the login handlers to the username prefilled at the next start.
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.MyServices
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports System.Drawing.Text

''' <summary>
''' Login form. It is both the first screen and the command-line entry point that can open an
''' invoice printing form directly without showing the main window.
''' </summary>
Public Class frmLogin

    ''' <summary>
    ''' Startup sequence. The order matters: the framework and connection string checks can end or
    ''' restart the process before anything else runs, and the registry settings must be loaded
    ''' before ConectarMySQL is tried. Any exception that is not caught by an inner Try lands in the
    ''' outer Catch, which shows Err.Description.
    ''' </summary>
    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try


            '--Verifica Framework
            If Not IsDotNet35Installed(True) Then End

            '--Verifica se as informações da connection string estão presentes
            If Not StringConexaoAtualizada() Then
                ' The connection string is edited first and the system is then restarted, so the
                ' rest of Load runs only in a process that already has the updated string.
                EditaConnectionString()
                Call ReiniciaSistema()
            End If

            'Mostra Progresso
            Dim vFrmAguarde As New frmAguarde
            ' Shown modeless with this form as owner. Every exit path below closes it only if it
            ' is still visible.
            vFrmAguarde.Show(Me)

            ' Must be set before the registry reads, because it forms the last segment of the
            ' registry key path used throughout this form.
            vstrNomeSistema = "Fatf.net"

            'Caso o Multiple Document Interface(MDI) form tenha sido fechado, com o fim de corrigir o problema, lançar configurações de PC
            If frmMySqlConfig.Visible Then frmMySqlConfig.Close()

            'Busca Configurações do Registro
            vMySqlHostName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "MySqlHostName", "")
            vMySqlUserName = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "MySqlUserName", "")
            ' Only the stored password goes through Crypt before use. Host, user and port are
            ' taken as stored, and each value defaults to an empty string when it is missing.
            vMySqlPassWord = Crypt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "MySqlPassWord", ""))
            vMySqlPort = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "MySqlPort", "")
            vMySqlDataBase = String.Empty

            ' Reset on each start. The command-line parser below sets it to True only when /u: and
            ' /s: arrive without /f:.
            launchedByLauncher = False
            vMySqlDataBase = "selteza"               'Endereço de Banco de Dados Default
            ' The default database name is applied both to the global variable and, in upper case,
            ' to the application settings.
            UpdateAppSettingsBD("SELTEZA")

            ' Any one missing registry value sends the user to frmMySqlConfig. The login form
            ' closes, and frmMySqlConfig is told through vFormQueChamou which form opened it.
            If vMySqlHostName = Nothing Or vMySqlUserName = Nothing Or vMySqlPassWord = Nothing Or vMySqlPort = Nothing Then
                If vFrmAguarde.Visible Then vFrmAguarde.Close()
                MessageBox.Show("Uma ou mais informações referentes ao banco de dados MySQL estão ausentes." & vbCrLf & vbCrLf & "Por favor, preencha corretamente as informações a seguir.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmMySqlConfig.Show()
                Me.Close()

                '- Um Controle para Saber Quem Chamou o Formulário cComputador
                frmMySqlConfig.vFormQueChamou = Me.Name

                Exit Sub
            End If

            'Valida conexão com MySQL
            If Not ConectarMySQL() Then

                ' Same hand-off as for missing settings, but reached when the stored values are
                ' present and the connection itself fails.
                If vFrmAguarde.Visible Then vFrmAguarde.Close()
                MessageBox.Show("Não foi possível conectar ao banco de dados MySQL selecionado." & vbCrLf & vbCrLf & "Por favor, verifique se as informações a seguir estão corretas.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmMySqlConfig.Show()
                Me.Close()

                '- Um Controle para Saber Quem Chamou o Formulário cComputador
                frmMySqlConfig.vFormQueChamou = Me.Name

                Exit Sub
            End If

            'Exibe servidor utilizado
            labelServidor.Text = vMySqlHostName
            ' The server name is always written to the label but is shown only while a debugger is
            ' attached.
            labelServidor.Visible = Debugger.IsAttached

            'Fechar Progresso
            If vFrmAguarde.Visible Then vFrmAguarde.Close()

            'Parâmetros: /u:usuario /s:senha [/f:parametros separados por ;]
            Dim parametro As String = Command()
            ' Holds the text after /f:. It stays empty when /f: is absent, and that emptiness
            ' later decides whether the form auto-submits.
            Dim supportParameters As String = String.Empty


            ' Command-line mode. The check is made on the trimmed text, but the positions below
            ' come from the untrimmed string, so leading spaces are tolerated.
            If Strings.Left(parametro.Trim, 3) = "/u:" Then
                Dim strUsuarioIni As String = String.Empty                          'Variável Que Conterá o Usuário Informado via Parâmetro
                Dim strSenhaIni As String = String.Empty                            'Variável Que Conterá a Senha  Informado
                Dim strParcelaIni As String = String.Empty
                Dim strMesIni As String = String.Empty
                Dim strAnoIni As String = String.Empty
                Dim strEmpreendimentoIni As String = String.Empty
                Dim strEmpresaIni As String = String.Empty
                Dim strTipoVencimentoIni As String = String.Empty
                Dim strTotalVencidoIni As String = String.Empty
                Dim strEmailsIni As String = String.Empty

                Dim intPosicaoUsuario As Integer = 0                                'Variável Para Conter a Posição Inicial do Usuário
                Dim intPosicaoSenha As Integer = 0                                  'Variável Para Conter a Posição Inicial da Senha
                Dim intPosicaoParcela As Integer = 0                                'Variável Para Conter a Posição Inicial da Parcela
                Dim intPosicaoMes As Integer = 0                                    'Variável Para Conter a Posição Inicial do Mês

                Dim vObjUsuario As New ENTIDADE.entidadeUsuario
                Dim vRepositorioUsuário As New BLL.Repositorio.repositorioUsuario
                Dim vValidarUsuario As Object

                Dim vObjRastreamentoLogin As New ENTIDADE.entidadeRastreamento
                Dim vRepositorioRastreamentoLogin As New BLL.Repositorio.repositorioRastreamento

                '--Executar a leitura dos parâmetros passados
                intPosicaoUsuario = parametro.IndexOf("/u:")
                ' Worked example: for "/u:joao /s:abc /f:1;2" the positions are 0, 8 and 15. Mid
                ' is 1-based, so Mid(p, 4, 4) gives "joao" and Mid(p, 12, 3) gives "abc". In each
                ' case the length stops just before the space that precedes the next switch.
                intPosicaoSenha = parametro.IndexOf("/s:")
                If parametro.Contains("/f:") Then
                    intPosicaoParcela = parametro.IndexOf("/f:")
                    strUsuarioIni = Mid(parametro, intPosicaoUsuario + 4, intPosicaoSenha - (intPosicaoUsuario + 4))
                    strSenhaIni = Mid(parametro, intPosicaoSenha + 4, intPosicaoParcela - (intPosicaoSenha + 4))
                    ' Everything after "/f:" to the end of the string, "1;2" in the example above.
                    supportParameters = Mid(parametro, intPosicaoParcela + 4)
                    launchedByLauncher = False
                Else
                    strUsuarioIni = Mid(parametro, intPosicaoUsuario + 4, intPosicaoSenha - (intPosicaoUsuario + 4))
                    ' Without /f: the password runs to the end of the string, including any
                    ' trailing characters.
                    strSenhaIni = Mid(parametro, intPosicaoSenha + 4)
                    launchedByLauncher = True
                End If

                ' The built-in administrator login is matched case-insensitively and the password
                ' exactly. It is never looked up in the user table.
                If LCase(strUsuarioIni) = "admin" And strSenhaIni = vSenha_admin Then
                    vObjUsuario.ID = 0
                    vObjUsuario.LOGIN = "admin"
                    vObjUsuario.SENHA = vSenha_admin
                    vObjUsuario.NOME = "Administrador"
                    vObjUsuario.PERFIL_MENU = 0

                    vUsuario.ID = vObjUsuario.ID
                    vUsuario.LOGIN = vObjUsuario.LOGIN
                    vUsuario.SENHA = vObjUsuario.SENHA
                    vUsuario.NOME = vObjUsuario.NOME
                    vUsuario.TIPOACESSO = "Administrador"
                    vUsuario.PERFIL_MENU = vObjUsuario.PERFIL_MENU

                    ' With no /f: parameters nothing is opened here. Control falls through to the
                    ' rest of Load, where the stored credentials are put into the fields and
                    ' submitted.
                    If supportParameters = "" Then
                    Else
                        Dim Res As Object = supportParameters.Split(";")
                        ' Two ';'-separated values open frmImpressaoFaturas_v2. The first value is
                        ' assigned to MesAno and the second to NumeroNota, after three database
                        ' names are read from configuration into globals.
                        If Res.Length = 2 Then
                            gstrBDCMelreLia = GetConfig("banco.comercial.lc", Nothing, Nothing, "")
                            gstrDBFatwin = GetConfig("integracao.bd.fatwin", Nothing, Nothing, "")
                            gstrBDMMelreLia = LCase(GetConfig("banco.medicao.lc", Nothing, Nothing, ""))
                            strEmpreendimentoIni = Res(0)
                            strAnoIni = Res(1)
                            Dim MyImpUndFaturas = New frmImpressaoFaturas_v2() With {.NumeroNota = strAnoIni, .MesAno = strEmpreendimentoIni}
                            MyImpUndFaturas.Show()
                            ' Disposes this login form once the print form is showing, so the
                            ' invoice form becomes the only visible window.
                            Dispose()
                        Else
                            ' Any count other than two is read as the seven-value layout, indexes
                            ' 0 to 6. Fewer values raise an index error that is reported by the
                            ' outer Catch.
                            strParcelaIni = Res(0)
                            strMesIni = Res(1)
                            strAnoIni = Res(2)
                            strEmpreendimentoIni = Res(3)
                            strEmpresaIni = Res(4)
                            strTipoVencimentoIni = Res(5)
                            strTotalVencidoIni = Res(6)
                            Dim MyImpUndFaturas = New frmImpFaturas(strEmpreendimentoIni, strMesIni, strAnoIni, strEmpresaIni, strTipoVencimentoIni, strTotalVencidoIni)

                            MyImpUndFaturas.Show()
                            Dispose()
                        End If
                        ' Leaves Load, which skips the version check, the update cleanup and the
                        ' field prefill below.
                        Exit Sub
                    End If
                ElseIf LCase(strUsuarioIni) = "selteza" And strSenhaIni = vSenha_selteza Then
                    vObjUsuario.ID = 999
                    vObjUsuario.LOGIN = "selteza"
                    vObjUsuario.SENHA = vSenha_selteza
                    vObjUsuario.NOME = "Usuário SELTEZA"
                    vObjUsuario.PERFIL_MENU = 0

                    vUsuario.ID = vObjUsuario.ID
                    vUsuario.LOGIN = vObjUsuario.LOGIN
                    vUsuario.SENHA = vObjUsuario.SENHA
                    vUsuario.NOME = vObjUsuario.NOME
                    vUsuario.TIPOACESSO = "Limitado"
                    vUsuario.PERFIL_MENU = vObjUsuario.PERFIL_MENU

                    If supportParameters = "" Then
                    Else
                        Dim Res As Object = supportParameters.Split(";")
                        If Res.Length = 2 Then
                            gstrBDCMelreLia = GetConfig("banco.comercial.lc", Nothing, Nothing, "")
                            gstrDBFatwin = GetConfig("integracao.bd.fatwin", Nothing, Nothing, "")
                            gstrBDMMelreLia = LCase(GetConfig("banco.medicao.lc", Nothing, Nothing, ""))
                            strEmpreendimentoIni = Res(0)
                            strAnoIni = Res(1)
                            Dim MyImpUndFaturas = New frmImpressaoFaturas_v2() With {.NumeroNota = strAnoIni, .MesAno = strEmpreendimentoIni}
                            MyImpUndFaturas.Show()
                            Dispose()
                        Else
                            strParcelaIni = Res(0)
                            strMesIni = Res(1)
                            strAnoIni = Res(2)
                            strEmpreendimentoIni = Res(3)
                            strEmpresaIni = Res(4)
                            strTipoVencimentoIni = Res(5)
                            strTotalVencidoIni = Res(6)
                            Dim MyImpUndFaturas = New frmImpFaturas(strEmpreendimentoIni, strMesIni, strAnoIni, strEmpresaIni, strTipoVencimentoIni, strTotalVencidoIni)

                            MyImpUndFaturas.Show()
                            Dispose()
                        End If
                        Exit Sub
                    End If
                Else
                    vObjUsuario.LOGIN = strUsuarioIni
                    ' Looks up rows by LOGIN only. The password is checked for each returned row
                    ' below.
                    vValidarUsuario = vRepositorioUsuário.Select(vObjUsuario)

                    If vValidarUsuario.Count <> 0 Then
                        For Each item As ENTIDADE.entidadeUsuario In vValidarUsuario
                            ' The typed password is passed through Crypt and compared with the
                            ' stored value, so the table holds only the Crypt form.
                            If (item.SENHA = Crypt(strSenhaIni)) Then
                                vObjUsuario.ID = item.ID
                                vObjUsuario.LOGIN = item.LOGIN
                                vObjUsuario.SENHA = item.SENHA
                                vObjUsuario.NOME = item.NOME
                                vObjUsuario.ADMINISTRADOR = item.ADMINISTRADOR
                                ' A database NULL menu profile becomes -1, so later code always
                                ' receives an integer.
                                If IsDBNull(item.PERFIL_MENU) Then
                                    vObjUsuario.PERFIL_MENU = -1
                                Else
                                    vObjUsuario.PERFIL_MENU = item.PERFIL_MENU
                                End If
                                vObjUsuario.ULTIMO_ACESSO = DateTime.Now
                                ' Saves the last access time before the session is set up, even
                                ' when the /f: branch then goes straight to printing.
                                vRepositorioUsuário.Update(vObjUsuario)

                                'Atualiza login
                                My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "UltimoLoginUtilizado", item.LOGIN)

                                vUsuario.ID = vObjUsuario.ID
                                vUsuario.LOGIN = vObjUsuario.LOGIN
                                vUsuario.SENHA = vObjUsuario.SENHA
                                vUsuario.NOME = vObjUsuario.NOME
                                ' The access type is derived from the ADMINISTRADOR flag: True
                                ' gives "Administrador", anything else gives "Limitado".
                                vUsuario.TIPOACESSO = IIf(vObjUsuario.ADMINISTRADOR, "Administrador", "Limitado")
                                vUsuario.PERFIL_MENU = vObjUsuario.PERFIL_MENU

                                If supportParameters = "" Then
                                Else
                                    Dim Res As Object = supportParameters.Split(";")
                                    If Res.Length = 2 Then
                                        gstrBDCMelreLia = GetConfig("banco.comercial.lc", Nothing, Nothing, "")
                                        gstrDBFatwin = GetConfig("integracao.bd.fatwin", Nothing, Nothing, "")
                                        gstrBDMMelreLia = LCase(GetConfig("banco.medicao.lc", Nothing, Nothing, ""))
                                        strEmpreendimentoIni = Res(0)
                                        strAnoIni = Res(1)
                                        Dim MyImpUndFaturas = New frmImpressaoFaturas_v2() With {.NumeroNota = strAnoIni, .MesAno = strEmpreendimentoIni}
                                        MyImpUndFaturas.Show()
                                        Dispose()
                                    Else
                                        strParcelaIni = Res(0)
                                        strMesIni = Res(1)
                                        strAnoIni = Res(2)
                                        strEmpreendimentoIni = Res(3)
                                        strEmpresaIni = Res(4)
                                        strTipoVencimentoIni = Res(5)
                                        strTotalVencidoIni = Res(6)
                                        Dim MyImpUndFaturas = New frmImpFaturas(strEmpreendimentoIni, strMesIni, strAnoIni, strEmpresaIni, strTipoVencimentoIni, strTotalVencidoIni)

                                        MyImpUndFaturas.Show()
                                        Dispose()
                                    End If
                                    Exit Sub
                                End If

                            Else
                                ' In command-line mode a wrong password ends the process, because
                                ' there is no form to retype it in.
                                MessageBox.Show("A senha digitada está incorreta!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End
                            End If
                        Next
                    Else
                        ' An unknown login also ends the process in command-line mode.
                        MessageBox.Show("Usuário não encontrado!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End
                    End If
                End If
            End If


            'Verifica atualização de versão e exibe o histórico de alterações
            Try
                ' On the first run the current version is written to the file, so there is nothing
                ' to report until the executable's version is higher than the recorded one.
                If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\version.dat") Then
                    System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\version.dat", Application.ProductVersion)
                End If

                ' Both versions are compared as Double. If the file is missing or cannot be
                ' parsed, the empty Catch below skips the whole notice and Load continues.
                Dim versaoAtual = CDbl(System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\version.dat"))
                Dim versaoExec = CDbl(Application.ProductVersion)

                If versaoExec > versaoAtual Then
                    ' The new version is recorded before the message is shown, so the notice
                    ' appears once per upgrade.
                    System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\version.dat", Application.ProductVersion)

                    Dim msgHistorico = String.Format("O sistema foi atualizado para a versão {0}.", Application.ProductVersion)

                    Dim linhas() As String = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\historico.txt", System.Text.Encoding.Default)
                    ' The history is appended only when the first line's leading seven characters,
                    ' with the dots removed, equal the running version. Otherwise the message
                    ' announces the version alone.
                    If CDbl(Replace(Strings.Left(linhas(0), 7), ".", "")) = versaoExec Then
                        msgHistorico += vbNewLine
                        msgHistorico += "____________________________________________________________" & vbNewLine
                        msgHistorico += "Histórico de Alterações" & vbNewLine
                        For i As Integer = 0 To linhas.Length - 1
                            If i > 0 Then
                                If linhas(i) = "" Then
                                    Exit For
                                End If
                                ' The following lines are copied up to the first blank line. Lines
                                ' starting with " - " get an extra line break before them, which
                                ' separates the items.
                                If Strings.Left(linhas(i), 3) = " - " Then msgHistorico += vbNewLine
                                msgHistorico += linhas(i) & vbNewLine
                            End If
                        Next
                    End If

                    MessageBox.Show(msgHistorico, "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception

            End Try

            'Exclui os arquivos da atualização
            Try : System.IO.Directory.Delete(My.Application.Info.DirectoryPath & "\" & "UPDATE", True) : Catch Excluir1 As Exception : End Try
            ' Each deletion has its own Try, so a missing folder or file does not stop the other
            ' deletions.
            Try : System.IO.File.Delete(My.Application.Info.DirectoryPath & "\update.bat") : Catch Excluir2 As Exception : End Try
            Try : System.IO.File.Delete(My.Application.Info.DirectoryPath & "\update.dat") : Catch Excluir3 As Exception : End Try

            'Download do AutoUpdateBatch.dll
            If Not System.IO.File.Exists(My.Application.Info.DirectoryPath & "\" & "AutoUpdateBatch.dll") Then
                Dim strArquivoDownload As String
                Dim strArquivoLocal As String

                Dim vProgress As ProgressBar = Nothing
                Dim vLabelPortentagem As Label = Nothing
                Dim vLabelStatus As Label = Nothing

                ' The download address is the "autoUpdate.url" application setting with the file
                ' name appended directly, so the setting has to end with a separator.
                strArquivoDownload = System.Configuration.ConfigurationManager.AppSettings("autoUpdate.url") & "AutoUpdateBatch.dll"
                strArquivoLocal = My.Application.Info.DirectoryPath & "\" & "AutoUpdateBatch.dll"

                ' No progress bar or labels are passed, and the proxy settings come from the
                ' GetProxy helpers.
                Call DownloadFile(strArquivoDownload, strArquivoLocal, vProgress, vLabelPortentagem, vLabelStatus, GetProxyStatus(), GetProxyHost(), GetProxyUser(), GetProxyPass())
            End If

            If Debugger.IsAttached Then
                ' Under a debugger the built-in administrator credentials are prefilled. On the
                ' machine whose name matches the literal below, the second built-in account is
                ' used instead.
                txtUsuario.Text = "admin"
                txtSenha.Text = vSenha_admin

                If Environment.MachineName = "devpc.example" Then
                    txtUsuario.Text = "SELTEZA"
                    txtSenha.Text = vSenha_selteza
                End If

            Else
                ' Prefills the username last saved by a successful login or by the PictureBox1
                ' click, falling back to "admin" when no value is stored.
                txtUsuario.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "UltimoLoginUtilizado", "admin")
            End If

            'Selecionar 'Senha'
            If txtUsuario.Text.Trim <> "" Then
                ' With a username already present, focus moves to the password box, whose GotFocus
                ' handler selects its text.
                txtSenha.Select()
            End If

            '---Login vindo do Controle de Projetos
            If parametro <> "" And supportParameters = "" Then
                ' Reached after a command-line sign-in without /f:, because the /f: branches exit
                ' Load earlier.
                txtUsuario.Text = vUsuario.LOGIN
                ' The built-in accounts keep their password plain; a user's comes crypted from the table.
                txtSenha.Text = IIf(vUsuario.SENHA = vSenha_admin Or vUsuario.SENHA = vSenha_selteza, vUsuario.SENHA, Crypt(vUsuario.SENHA))
                ' Clicking programmatically runs btEntrar_Click, so command-line sign-in ends in
                ' the same path that opens frmPrincipal.
                btEntrar.PerformClick()
            End If

            '------------------------------------------------------------------------------------------------------------------------------------------
            'Apaga o arquivo de database construido para facilitar as correções do converter.mdb
            Dim ArquivoLocal As Object = AppDomain.CurrentDomain.SetupInformation.ApplicationBase & "converter.txt"
            ' The file is deleted on every start when it exists in the application base directory.
            If System.IO.File.Exists(ArquivoLocal) Then System.IO.File.Delete(ArquivoLocal)
            '----------------------------------------------------------------------------------------------------------------------------------------------------------

        Catch ex As Exception
            ' Reports the error through Err.Description, which carries the message of the caught
            ' exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmLogin_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user open the database settings form by hand. The hand-off is the same as when the
    ''' stored settings are missing or fail.
    ''' </summary>
    Private Sub btMySqlConfig_Click(sender As Object, e As EventArgs) Handles btMySqlConfig.Click
        Try

            'Exibe formulário de configuração do banco de dados
            frmMySqlConfig.Show()
            Me.Close()

            '- Um Controle para Saber Quem Chamou o Formulário cComputador
            frmMySqlConfig.vFormQueChamou = Me.Name

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Manual sign-in. It puts together the same vUsuario fields as the command-line path, but
    ''' shows frmPrincipal and keeps the process running on any failure.
    ''' </summary>
    Private Sub btEntrar_Click(sender As Object, e As EventArgs) Handles btEntrar.Click
        Try
            Dim vObjUsuario As New entidadeUsuario
            Dim vRepositorioUsuário As New BLL.Repositorio.repositorioUsuario
            Dim vValidarUsuario As Object

            ' Both emptiness checks use trimmed text, while the comparisons below use the text as
            ' typed, so surrounding spaces stay part of the login and password.
            If txtUsuario.Text.Trim = "" Then
                MessageBox.Show("Por favor, digite o nome do usuário.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUsuario.Select()
                Exit Sub
            End If

            If txtSenha.Text.Trim = "" Then
                MessageBox.Show("Por favor, digite a senha.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtSenha.Select()
                Exit Sub
            End If

            'Validação do Administrador
            If LCase(txtUsuario.Text) = "admin" And txtSenha.Text = vSenha_admin Then
                vObjUsuario.ID = 0
                vObjUsuario.LOGIN = "admin"
                vObjUsuario.SENHA = vSenha_admin
                vObjUsuario.NOME = "Administrador"
                vObjUsuario.PERFIL_MENU = 0

                vUsuario.ID = vObjUsuario.ID
                vUsuario.LOGIN = vObjUsuario.LOGIN
                vUsuario.SENHA = vObjUsuario.SENHA
                vUsuario.NOME = vObjUsuario.NOME
                vUsuario.TIPOACESSO = "Administrador"
                vUsuario.PERFIL_MENU = vObjUsuario.PERFIL_MENU

                ' Shows the main form and leaves. The login form is not closed here.
                frmPrincipal.Show()
                Exit Sub
            ElseIf LCase(txtUsuario.Text) = "selteza" And txtSenha.Text = vSenha_selteza Then
                vObjUsuario.ID = 999
                vObjUsuario.LOGIN = "selteza"
                vObjUsuario.SENHA = vSenha_selteza
                vObjUsuario.NOME = "Usuário SELTEZA"
                vObjUsuario.PERFIL_MENU = 0

                vUsuario.ID = vObjUsuario.ID
                vUsuario.LOGIN = vObjUsuario.LOGIN
                vUsuario.SENHA = vObjUsuario.SENHA
                vUsuario.NOME = vObjUsuario.NOME
                vUsuario.TIPOACESSO = "Limitado"
                vUsuario.PERFIL_MENU = vObjUsuario.PERFIL_MENU

                frmPrincipal.Show()
                Exit Sub
            End If

            vObjUsuario.LOGIN = txtUsuario.Text
            ' Returns every row whose LOGIN matches. Each row is then checked on its own in the
            ' loop.
            vValidarUsuario = vRepositorioUsuário.Select(vObjUsuario)

            If vValidarUsuario.Count <> 0 Then
                For Each item As entidadeUsuario In vValidarUsuario
                    If (item.SENHA = Crypt(txtSenha.Text)) Then
                        vObjUsuario.ID = item.ID
                        vObjUsuario.LOGIN = item.LOGIN
                        vObjUsuario.SENHA = item.SENHA
                        vObjUsuario.NOME = item.NOME
                        vObjUsuario.ADMINISTRADOR = item.ADMINISTRADOR
                        ' As in Load, a NULL menu profile is stored as -1.
                        If IsDBNull(item.PERFIL_MENU) Then
                            vObjUsuario.PERFIL_MENU = -1
                        Else
                            vObjUsuario.PERFIL_MENU = item.PERFIL_MENU
                        End If
                        vObjUsuario.ULTIMO_ACESSO = DateTime.Now
                        vRepositorioUsuário.Update(vObjUsuario)

                        'Atualiza último login
                        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "UltimoLoginUtilizado", item.LOGIN)

                        vUsuario.ID = vObjUsuario.ID
                        vUsuario.LOGIN = vObjUsuario.LOGIN
                        vUsuario.SENHA = vObjUsuario.SENHA
                        vUsuario.NOME = vObjUsuario.NOME
                        vUsuario.TIPOACESSO = IIf(vObjUsuario.ADMINISTRADOR, "Administrador", "Limitado")
                        vUsuario.PERFIL_MENU = vObjUsuario.PERFIL_MENU

                        frmPrincipal.Show()
                    Else
                        ' A mismatch keeps the user on the form and selects the password text for
                        ' retyping.
                        MessageBox.Show("A senha digitada está incorreta!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        txtSenha.Select()
                        txtSenha.SelectAll()
                    End If
                Next
            Else
                ' No rows for the login: focus returns to the username with its text selected.
                MessageBox.Show("Usuário não encontrado!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtUsuario.Select()
                txtUsuario.SelectAll()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The End statement terminates the process immediately instead of closing the form.
    ''' </summary>
    Private Sub btCancelar_Click(sender As Object, e As EventArgs) Handles btCancelar.Click
        Try
            End
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmLogin_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Disposes the form once it has closed.
            Me.Dispose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmLogin_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Enter is turned into Tab, moving focus to the next control instead of submitting.
            ' Ctrl+W closes the form.
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                SendKeys.Send("{TAB}")
            ElseIf e.Control And e.KeyCode = System.Windows.Forms.Keys.W Then
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtUsuario_GotFocus(sender As Object, e As EventArgs) Handles txtUsuario.GotFocus
        Try
            ' Selecting all the text on focus lets a prefilled username be overwritten by simply
            ' typing.
            txtUsuario.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtSenha_GotFocus(sender As Object, e As EventArgs) Handles txtSenha.GotFocus
        Try
            txtSenha.SelectAll()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Altera usuário padrão
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Try
            ' Saves the current username as the value that Load reads into the username box at the
            ' next start.
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex" & ("\" & vstrNomeSistema), "UltimoLoginUtilizado", txtUsuario.Text)
            MessageBox.Show("O usuário padrão foi alterado para `" & txtUsuario.Text & "`.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
