' Builds a text file for the print shop from billing data for a chosen month. On load, the form
' restores the saved month/year and output directory from configuration, falling back to the
' current month and the application folder. It then proposes a file name from those two values.
' The Gerar button checks the file name, clears the progress labels and bars, and locks the screen
' around GerarArquivo. GerarArquivo creates auxiliary tables, then runs the reminder, open-invoice
' and insertion steps in order, logging a start time for each step to Avisos.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEnvioGrafica
    Inherits System.Windows.Forms.Form

    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents btnArquivo As System.Windows.Forms.Button
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents lvsRota As System.Windows.Forms.ListView
    Public WithEvents dtpBase As System.Windows.Forms.DateTimePicker

    Private Sub frmEnvioGrafica_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim strMesAno As String

            istrTabela = "nftransicao"

            'Carrega as últimas datas usadas de mes/ano e arquivo de destino
            strMesAno = GetConfig("mes.ano.faturamento")
            ' A stored "-1" or an empty value means no month was saved, so the current month in
            ' "MM/yyyy" form is used.
            If strMesAno = "-1" Or strMesAno = "" Then
                strMesAno = VB6.Format(Date.Now, "MM/yyyy")
            End If

            strMesAno = fdataBanco(strMesAno)
            ' Prefixing "01/" makes the picker always land on the first day of the saved month.
            dtpMesAno.Value = VB6.Format("01/" & strMesAno, "dd/MM/yyyy")

            dtpAnoDecQuiDeb.Value = dtpMesAno.Value

            istrCaminho = Trim(GetConfig("dir.grafica"))
            ' If no directory is configured, the executable's folder is used with a trailing
            ' backslash added. That value is saved and read back, so the rest of the code uses the
            ' stored form.
            If istrCaminho = "" Then
                istrCaminho = My.Application.Info.DirectoryPath
                istrCaminho = istrCaminho & IIf(Microsoft.VisualBasic.Right(istrCaminho, 1) = "\", "", "\")
                SetConfig("dir.grafica", "String", istrCaminho, istrCaminho, "Diretório para guardar os arquivos para envio para grafica.", 0)
                istrCaminho = Trim(GetConfig("dir.grafica"))
            End If

            dtpBase.Value = System.DateTime.Now
            ' The file name joins the directory, a fixed prefix and the month as "MM_yyyy". For
            ' example, month 05 gives "...ARQ_GRAFICA_FAT_05_" plus the four-digit year and
            ' ".TXT".
            txtArquivo.Text = istrCaminho & "ARQ_GRAFICA_FAT_" & dtpMesAno.Value.ToString("MM_yyyy") & ".TXT"

            PreencherAgrupa(cmbAgrupa)
            ' Gerar starts enabled only when the proposed path is not blank.
            cmdGerar.Enabled = Len(Trim(txtArquivo.Text)) > 0

            gstrDataBase = System.Configuration.ConfigurationManager.AppSettings("table_Fat")

            CarregaClasses(lsvClasses)
            blnAtualizandoListView = False
            ' If CarregaClasses adds no items, indexing item 0 throws and the Catch below shows
            ' the error.
            lsvClasses.Items(0).Checked = True

            'Habilitação desses campos para o Admin
            dtpBase.Visible = vUsuario.LOGIN = "admin" Or vUsuario.LOGIN = "suporte"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEnvioGrafica_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub chkDeclQuitDeb_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDeclQuitDeb.CheckStateChanged
        ' The year picker is editable only while the checkbox is checked.
        dtpAnoDecQuiDeb.Enabled = chkDeclQuitDeb.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

    Private Sub cmdMensagem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMensagem.Click

        Try

            Dim objMsg As New frmMsgFaturas

            ' The message form opens non-modally, with this form as its owner.
            objMsg.Show(Me)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdMensagem_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click

        Try

            ' With no file name, the file chooser opens and generation is skipped. The user must
            ' press Gerar again.
            If 0 = Len(Trim(txtArquivo.Text)) Then 'NÃO FOI ESPECIFICADO NOME DO ARQUIVO, MOSTRA A TELA PARA 'SALVAR COMO'
                MsgBox("Faltou informar o nome do arquivo", MsgBoxStyle.Information, "Mensagem do Sistema")
                Me.btnArquivo.Focus()
                Call btnArquivo_Click(btnArquivo, New System.EventArgs())
                Exit Sub
            End If

            'INICIALIZA OS DADOS DA TELA
            Avisos.Items.Clear()
            ' Each control is refreshed right away because generation runs synchronously on the UI
            ' thread and would otherwise block repainting.
            Avisos.Refresh()

            lblInfo.Text = ""
            lblInfo.Refresh()

            lblInfoFatAbe.Text = ""
            lblInfoFatAbe.Refresh()

            lblInfoReaviso.Text = ""
            lblInfoReaviso.Refresh()

            ProgressBar.Value = 0
            ProgressBar.Refresh()

            ProgressBarFatAbe.Value = 0
            ProgressBarFatAbe.Refresh()

            ProgressBarReaviso.Value = 0
            ProgressBarReaviso.Refresh()

            ' GerarArquivo catches its own exceptions, so the unlock below still runs after a
            ' failure there.
            Call LigDes(False, 0) 'Bloquear Tela

            GerarArquivo()

            Call LigDes(True, 0) 'Desbloquear Tela

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub GerarArquivo()

        ' Each step runs only while this flag is True. It starts True so that when the reminder
        ' step is skipped, the later steps still run.
        Dim blnErro As Boolean = True

        Try

            ' This repeats the caller's check, so the method also refuses a blank path when called
            ' directly.
            If Len(Trim(txtArquivo.Text)) = 0 Then
                MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtArquivo.Focus()
                Exit Sub
            End If

            Avisos.Items.Add("Inicio da criação de temporárias: " & VB6.Format(Now, "hh:nn:ss"))
            Avisos.Refresh()
            ' Both auxiliary tables are created before any step, whatever the reminder setting is.
            CriaTabAuxReaviso()
            CriaTabAuxFatAbertas()
            Avisos.Items.Add("Fim da criação de temporárias: " & VB6.Format(Now, "hh:nn:ss"))
            Avisos.Refresh()

            ' The reminder steps run only when this global setting is exactly "S".
            If gstrReaviso_na_fatura = "S" Then
                lblEtapas.Text = " Preparando Reavisos "
                lblEtapas.Refresh()
                Avisos.Items.Add("Inicio dos reavisos: " & VB6.Format(Now, "hh:nn:ss"))
                Avisos.Refresh()
                blnErro = ReavisoNaFatura()
                Avisos.Items.Add("Fim dos reavisos: " & VB6.Format(Now, "hh:nn:ss"))
                Avisos.Refresh()

                Avisos.Items.Add("Inicio da atualização dos reavisos: " & VB6.Format(Now, "hh:nn:ss"))
                Avisos.Refresh()
                ' The update runs whatever ReavisoNaFatura returned. Only the steps after this
                ' block depend on that result.
                Call AtualizaReavisos()
                Avisos.Items.Add("Fim da atualização dos reavisos: " & VB6.Format(Now, "hh:nn:ss"))
                Avisos.Refresh()
            End If

            If blnErro = True Then
                lblEtapas.Text = " Totalizando as Faturas em Aberto "
                lblEtapas.Refresh()
                Avisos.Items.Add("Inicio totalização abertas: " & VB6.Format(Now, "hh:nn:ss"))
                Avisos.Refresh()
                ' The open-invoice result replaces the flag, so a False here stops before
                ' insertion.
                blnErro = FaturasEmAbertos()
                Avisos.Items.Add("Fim totalização abertas: " & VB6.Format(Now, "hh:nn:ss"))
                Avisos.Refresh()

                If blnErro = True Then
                    lblEtapas.Text = " Preparando e Gerando Faturas para Gráfica "
                    lblEtapas.Refresh()

                    Avisos.Items.Add("Inicio geração gráfica: " & VB6.Format(Now, "hh:nn:ss"))
                    Avisos.Refresh()

                    ' No end time is logged after insertion, and its outcome is not checked here.
                    Call InsereDados()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarArquivo" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class
