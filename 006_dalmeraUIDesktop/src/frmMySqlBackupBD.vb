''' <summary>
''' Lets the user pick a folder and dumps four MySQL databases into it, one after another, by
''' running mysqldump.exe as a hidden child process. The chosen folder is read from the current
''' user's registry on load and written back once a run passes validation. lBackupBD drives the run:
''' it builds each command line with lArgumento quoting and hands it to lExecutar. Before each step
''' it sets intBancoAtual and forces a repaint, so the Paint handler redraws the progress icons
''' beside the four labels. Closing the form re-enables the form held in vfrmOld, and disposing it
''' releases the drawing font.
''' </summary>
Public Class frmMySqlBackupBD

    'VARIAVEIS DE NIVEL FORMULÁRIO
    Private intBancoAtual As Int32 = 0
    ''' <summary>
    ''' Every Paint call uses this font to draw the four labels; the Disposed handler releases it,
    ''' so no drawing may use it after that.
    ''' </summary>
    Private vMyFont As Font = New Font("Segoe UI", 20, CType(FontStyle.Bold Or FontStyle.Italic, FontStyle))

    'EVENTOS
    Private Sub frmMySqlBackupBD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The folder saved by lBackupBD is read back here. When neither the key nor the value
        ' exists yet, the text box ends up empty, which lBackupBD treats as no folder chosen.
        Try
            'carrega registro salvo, se existir
            txtCaminhoBackup.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Empresa Exemplo\" & vstrNomeSistema, "sistema.backUp.ultimoCaminhoUtilizado", "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btProcurarCaminhoBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btProcurarCaminhoBackup.Click
        Try
            ' Only an OK result replaces the path; cancelling keeps whatever was loaded or typed
            ' before. lBackupBD also reaches this dialog through PerformClick when its checks
            ' fail.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtCaminhoBackup.Text = FolderBrowserDialog1.SelectedPath
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBackUp.Click
        Try
            'EXECUTAR BACKUP DO BANCO DE DADOS
            lBackupBD()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Try
            'fecha o formulário
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmMySqlBackupBD_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmMySqlBackupBD_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Try
            ' intBancoAtual picks the icons. For step n (1 to 4), rows above n get image 2, row n
            ' gets image 1 and rows below get image 0. For example, 3 draws 2, 2, 1, 0 from top to
            ' bottom. 0 shows image 0 in every row and 5 shows image 2 in every row. Any other
            ' value draws no icons, but the labels are still drawn.
            Select Case intBancoAtual
                Case 0
                    ' Icons sit at x 40 in rows 50 pixels apart, starting at y 130. Each row's
                    ' label starts at x 80 and 5 pixels higher, and the rows follow the order of
                    ' the dumps in lBackupBD.
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 130)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 180)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 230)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 280)
                Case 1
                    e.Graphics.DrawImage(ImageList1.Images(1), 40, 130)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 180)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 230)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 280)
                Case 2
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 130)
                    e.Graphics.DrawImage(ImageList1.Images(1), 40, 180)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 230)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 280)
                Case 3
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 130)
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 180)
                    e.Graphics.DrawImage(ImageList1.Images(1), 40, 230)
                    e.Graphics.DrawImage(ImageList1.Images(0), 40, 280)
                Case 4
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 130)
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 180)
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 230)
                    e.Graphics.DrawImage(ImageList1.Images(1), 40, 280)
                Case 5
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 130)
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 180)
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 230)
                    e.Graphics.DrawImage(ImageList1.Images(2), 40, 280)
            End Select


            'Adicioa textos
            e.Graphics.DrawString("MelreLia", vMyFont, Brushes.Black, 80, 125)
            e.Graphics.DrawString("SELTEZA", vMyFont, Brushes.Black, 80, 175)
            e.Graphics.DrawString("Faturamento", vMyFont, Brushes.Black, 80, 225)
            e.Graphics.DrawString("Faturamento Online", vMyFont, Brushes.Black, 80, 275)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmMySqlBackupBD_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' This handler runs on every way the form closes, including lClose, so the form in vfrmOld
        ' is re-enabled whenever this one goes away; when vfrmOld is Nothing it does nothing.
        Try
            'reabilita formulário pai
            If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmMySqlBackupBD_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        'libera a fonte usada no desenho
        If Not vMyFont Is Nothing Then vMyFont.Dispose()
    End Sub

    'METODOS
    Private Sub lClose()
        Try
            ' Close raises FormClosed, which re-enables the parent form; any exception thrown here
            ' is swallowed without a message.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    'monta um argumento de linha de comando entre aspas, escapando aspas e barras finais
    Private Function lArgumento(ByVal vstrValor As String) As String
        ' Quoting follows the Windows C runtime command-line rules. Backslashes directly before a
        ' quote are doubled and the quote is escaped. Trailing backslashes are doubled so they do
        ' not escape the closing quote. For example, C:\bk\ becomes "C:\bk\\" and a"b becomes
        ' "a\"b"; Nothing becomes an empty quoted argument.
        Dim vstrTexto As String = If(vstrValor, String.Empty)
        vstrTexto = System.Text.RegularExpressions.Regex.Replace(vstrTexto, "(\\*)""", "$1$1\""")
        vstrTexto = System.Text.RegularExpressions.Regex.Replace(vstrTexto, "(\\+)$", "$1$1")
        Return """" & vstrTexto & """"
    End Function

    'executa o comando (programa seguido dos argumentos) e aguarda o término; um código de saída diferente de zero gera erro
    Private Sub lExecutar(ByVal vstrComando As String)
        ' The command must contain a space. Everything before the first space is the program and
        ' the rest is passed as arguments. With no space, IndexOf gives -1 and Substring throws.
        Dim vintPos As Int32 = vstrComando.IndexOf(" ")
        Dim vInfo As New System.Diagnostics.ProcessStartInfo(vstrComando.Substring(0, vintPos), vstrComando.Substring(vintPos + 1))
        vInfo.UseShellExecute = False
        vInfo.CreateNoWindow = True
        Using vProcesso As System.Diagnostics.Process = System.Diagnostics.Process.Start(vInfo)
            vProcesso.WaitForExit()
            ' A non-zero exit code turns into an exception, which lBackupBD catches, so the
            ' remaining dumps are skipped.
            If vProcesso.ExitCode <> 0 Then Throw New ApplicationException("mysqldump")
        End Using
    End Sub

    Private Sub lBackupBD()
        Try
            'VALIDAÇÕES
            If txtCaminhoBackup.Text = String.Empty Then
                MessageBox.Show("Por favor, selecione o local do backup!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' PerformClick opens the folder dialog, but the run still stops here; the user
                ' must press backup again after choosing a folder.
                btProcurarCaminhoBackup.PerformClick()
                Exit Sub
            End If

            'valida se o diretório realmente existe
            If System.IO.Directory.Exists(txtCaminhoBackup.Text) = False Then
                MessageBox.Show("O caminho selecionado para backup não existe!" & Environment.NewLine & Environment.NewLine _
                            & "Por favor, selecione um caminho válido.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btProcurarCaminhoBackup.PerformClick()
                Exit Sub
            End If


            ' Only the application folder is checked for the program. The path is saved to the
            ' registry only after this last check, so a rejected path is never remembered.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\mysqldump.exe") = False Then
                MessageBox.Show("O arquivo ""mysqldump.exe"" não foi encontrado na pasta do sistema!" & Environment.NewLine & Environment.NewLine _
                            & "Sem esse arquivo é impossível realizar o back-up do banco de dados.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'salva no registro windows para ja exibir o caminho da última execução
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Empresa Exemplo\" & vstrNomeSistema, "sistema.backUp.ultimoCaminhoUtilizado", txtCaminhoBackup.Text)

            'variáveis para uso interna do consumo do lExecutar
            Dim vstrCmdBackUp As String = String.Empty
            'index do controle de reconhecimento do banco
            intBancoAtual = 1
            'forçar painting
            Me.Refresh()

            ' The table setting is appended as it stands, while host, port, user, password and
            ' output path go through lArgumento. The password follows -p with no space, since
            ' mysqldump reads a separate word as something else. The file name is a prefix, the
            ' upper-cased company name and a yyyyMMdd HHmmss stamp, so it contains a space and
            ' relies on the quotes.
            vstrCmdBackUp = "mysqldump.exe -h " & lArgumento(vMySqlHostName) & " -P " & lArgumento(CStr(vMySqlPort)) & " -u " & lArgumento(vMySqlUserName) & " -p" & lArgumento(vMySqlPassWord) & " -R --skip-lock-tables " & System.Configuration.ConfigurationManager.AppSettings("table_lc") & " --result-file=" & lArgumento(txtCaminhoBackup.Text & "\lc_" & UCase(vstrNomeEmpresa) & "_" & Format(Now, "yyyyMMdd HHmmss") & ".sql")
            ' The call blocks the UI thread until mysqldump exits, which is why Refresh is called
            ' before each run.
            lExecutar(vstrCmdBackUp)
            vstrCmdBackUp = String.Empty

            ' The same pattern repeats for each database. Now is read again for each file, so the
            ' four files can carry different timestamps.
            intBancoAtual = 2
            'forçar painting
            Me.Refresh()

            vstrCmdBackUp = "mysqldump.exe -h " & lArgumento(vMySqlHostName) & " -P " & lArgumento(CStr(vMySqlPort)) & " -u " & lArgumento(vMySqlUserName) & " -p" & lArgumento(vMySqlPassWord) & " -R --skip-lock-tables " & System.Configuration.ConfigurationManager.AppSettings("table_selteza") & " --result-file=" & lArgumento(txtCaminhoBackup.Text & "\selteza_" & UCase(vstrNomeEmpresa) & "_" & Format(Now, "yyyyMMdd HHmmss") & ".sql")
            lExecutar(vstrCmdBackUp)
            vstrCmdBackUp = String.Empty

            intBancoAtual = 3
            'forçar painting
            Me.Refresh()

            vstrCmdBackUp = "mysqldump.exe -h " & lArgumento(vMySqlHostName) & " -P " & lArgumento(CStr(vMySqlPort)) & " -u " & lArgumento(vMySqlUserName) & " -p" & lArgumento(vMySqlPassWord) & " -R --skip-lock-tables " & System.Configuration.ConfigurationManager.AppSettings("table_fat") & " --result-file=" & lArgumento(txtCaminhoBackup.Text & "\fatf_" & UCase(vstrNomeEmpresa) & "_" & Format(Now, "yyyyMMdd HHmmss") & ".sql")
            lExecutar(vstrCmdBackUp)
            vstrCmdBackUp = String.Empty

            intBancoAtual = 4
            'forçar painting
            Me.Refresh()
            ' This dump takes host, user and password from the application settings instead of the
            ' shared connection values, but still uses vMySqlPort.
            vstrCmdBackUp = "mysqldump.exe -h " & lArgumento(System.Configuration.ConfigurationManager.AppSettings("server_fatonline")) & " -P " & lArgumento(CStr(vMySqlPort)) & " -u " & lArgumento(System.Configuration.ConfigurationManager.AppSettings("u_fatonline")) & " -p" & lArgumento(System.Configuration.ConfigurationManager.AppSettings("p_fatonline")) & " -R --skip-lock-tables " & System.Configuration.ConfigurationManager.AppSettings("table_fatonline") & " --result-file=" & lArgumento(txtCaminhoBackup.Text & "\fatf_online_" & UCase(vstrNomeEmpresa) & "_" & Format(Now, "yyyyMMdd HHmmss") & ".sql")
            lExecutar(vstrCmdBackUp)
            vstrCmdBackUp = String.Empty

            intBancoAtual = 5
            'forçar painting
            Me.Refresh()
            ' This point is reached only when all four dumps exited with code 0.
            MessageBox.Show("Backup concluído com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any failure ends the run with a message, and the icons stay at the step reached.
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Files written by the dumps that finished before the failure are left in the folder,
            ' and later dumps are not attempted.
            Exit Sub
        End Try
    End Sub
End Class
