' Lets the user pick routes and either send their consumers and meters to the reading app's tables
' or receive the finished readings and photos back. The mode combo decides which path
' cmdProcessar_Click takes. On send, EnviaLeiturasAPP skips routes already sent, then writes a
' route item, consumer, meter and meter-channel row for each record the billing query returns. On
' receive, RetornoLeiturasAPP checks the selected routes against the monthly reading book, updates
' each reading and stores each photo re-encoded as JPEG. Both paths read the check marks on
' lsvRotas, which chkTodasRotas and the bCheck flag keep in step.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.IO
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmEnviarRotaParaLeituraAPP
    Inherits System.Windows.Forms.Form

    Private mItem As System.Windows.Forms.ListViewItem
    Private vResp As Short
    ''' <summary>
    ''' Holds the last known state of chkTodasRotas, so chkTodasRotas_CheckedChanged can tell a user
    ''' toggle from the clearing done by lsvRotas_ItemChecked.
    ''' </summary>
    Private bCheck As Boolean = False

    Private Sub frmEnviarRotaParaLeituraAPP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Call PreencherRotas()
            ' Setting the index raises cboLeituras_SelectedIndexChanged, which sets which controls
            ' are enabled for the chosen mode.
            cboLeituras.SelectedIndex = 0
            ' VB6.Format treats "mm" as the month here, so the box shows the current month and
            ' year as MM/YYYY.
            txtMesAno.Text = VB6.Format(Date.Now.ToShortDateString, "mm/yyyy")
            ' Entry 0 of this combo counts as "no reader chosen" in the check EnviaLeiturasAPP
            ' makes before sending.
            Call PreencherLeituristas(cboLeiturista)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEnviarRotaParaLeituraAPP_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cboLeituras_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboLeituras.SelectedIndexChanged
        Try
            ' Receive mode points the date picker at day one of the typed month by prefixing "01/"
            ' and relying on implicit String-to-Date conversion. The Cortados filter is cleared
            ' and disabled because situation filters are only used when sending.
            If cboLeituras.Text = "Receber" Then
                dtpLeitura.Enabled = True
                dtpLeitura.Value = "01/" & txtMesAno.Text
                lsvRotas.Enabled = True
                cmdProcessar.Enabled = True
                chkTodasRotas.Checked = False
                chkTodasRotas.Enabled = True
                chkCortados.Checked = False
                chkCortados.Enabled = False
            Else
                lsvRotas.Enabled = True
                cmdProcessar.Enabled = True
                chkTodasRotas.Enabled = True
                chkTodasRotas.Checked = False
                chkCortados.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cboLeituras_SelectedIndexChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try
            ' Selecting the whole text on focus lets typing replace the month/year instead of
            ' inserting into it.
            With txtMesAno
                .SelectionStart = 0
                .SelectionLength = Len(txtMesAno.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Try
            ' The typed text is rewritten through FormataData with mode 1 when focus leaves the
            ' box.
            txtMesAno.Text = FormataData(txtMesAno, 1)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try

            ' Only the exact text "Enviar" sends; any other combo text, including "Receber", runs
            ' the receive path.
            If Trim(cboLeituras.Text) = "Enviar" Then
                Call EnviaLeiturasAPP()
            Else
                Call RetornoLeiturasAPP()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click
        Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form and ignores any exception raised while closing.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills lsvRotas with the routes returned for situation 'L'. The quotes are part of the value,
    ''' in the same quoted-list format that EnviaLeiturasAPP builds for its own situation filter.
    ''' </summary>
    Private Sub PreencherRotas() 'CADASTRO
        Try
            Dim lrs As Object
            Dim Entidade = New entidadeUCFaturamento
            Dim Repositorio = New dalmera.BLL.Repositorio.repositorioUCFaturamento

            Dim strRota As String

            lsvRotas.Items.Clear()

            Entidade.SITUACAO = "'L'"
            lrs = Repositorio.SelectOthersTables_12(Entidade)

            If lrs.Count > 0 Then

                For Each Domain As entidadeUCFaturamento In lrs
                    ' A null route shows as "0000"; other routes are zero-padded to four digits,
                    ' so 12 becomes "0012". MontaFiltroRotas and the Verifica functions compare
                    ' against this padded text.
                    strRota = VB6.Format(IIf(IsDBNull(Domain.ROTA), "0", Domain.ROTA), "0000")
                    Call lsvRotas.Items.Add(strRota, Domain.ROTA)
                Next

            End If

        Catch ERROR_Renamed As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherRotas" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a comma-separated, single-quoted list of the checked route texts, skipping any text
    ''' found as a substring of lstrRota. For example, with "0012" and "0015" checked and lstrRota "
    ''' 0015 ", the result is "'0012'". With nothing left, it returns "", which both callers treat
    ''' as "no route selected".
    ''' </summary>
    Private Function MontaFiltroRotas(ByVal lstrRota As String) As String

        Try
            Dim strRotas As String = ""
            Dim lintRota As Short
            Dim lstrItem As String

            With lsvRotas
                For lintRota = 0 To lsvRotas.Items.Count - 1
                    lstrItem = lsvRotas.Items.Item(lintRota).Text
                    ' Because the test is a substring search, passing " " excludes nothing, and
                    ' that is how RetornoLeiturasAPP calls this function.
                    If Not lstrRota.Contains(lstrItem) Then
                        If lsvRotas.Items.Item(lintRota).Checked Then
                            strRotas = strRotas & "'" & lsvRotas.Items.Item(lintRota).Text & "',"
                        End If
                    End If
                Next

                If Len(Trim(strRotas)) > 0 Then
                    ' Drops the trailing comma left by the loop.
                    strRotas = Strings.Left(strRotas, Len(strRotas) - 1)
                End If

            End With

            Return strRotas
        Catch ERROR_Renamed As Exception

        End Try

    End Function

    ''' <summary>
    ''' Unchecking any route clears "all routes". bCheck is set to False first, so
    ''' chkTodasRotas_CheckedChanged sees False/False, takes neither branch, and the other routes
    ''' keep their checks.
    ''' </summary>
    Private Sub lsvRotas_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lsvRotas.ItemChecked
        If Not e.Item.Checked Then
            bCheck = e.Item.Checked
            Me.chkTodasRotas.Checked = e.Item.Checked
        End If
    End Sub

    ''' <summary>
    ''' Each assignment raises lsvRotas.ItemChecked. On an uncheck, that handler also clears
    ''' chkTodasRotas.
    ''' </summary>
    Private Sub CheckAllListView(ByRef vlist As ListView, ByVal vCheck As Boolean)
        Try
            Dim loop1 As Integer
            For loop1 = 0 To vlist.Items.Count - 1
                vlist.Items(loop1).Checked = vCheck
            Next loop1

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only two transitions act: box newly checked while bCheck is False checks every route, and
    ''' box cleared while bCheck is True unchecks every route. A clear that starts from
    ''' lsvRotas_ItemChecked arrives with bCheck already False and changes nothing.
    ''' </summary>
    Private Sub chkTodasRotas_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodasRotas.CheckedChanged
        If bCheck = False And Me.chkTodasRotas.Checked = True Then
            CheckAllListView(Me.lsvRotas, Me.chkTodasRotas.Checked)
        ElseIf Me.chkTodasRotas.Checked = False And bCheck = True Then
            CheckAllListView(Me.lsvRotas, Me.chkTodasRotas.Checked)
        End If
        ' Syncing the flag after every change keeps the next transition test correct.
        bCheck = Me.chkTodasRotas.Checked
    End Sub
    Private Sub EnviaLeiturasAPP() 'CADASTRO
        Dim ofrmAguarde As frmAguarde = Nothing
        Try
            Dim lrs As Object
            Dim Entidade = New entidadeUCFaturamento
            Dim Repositorio = New dalmera.BLL.Repositorio.repositorioUCFaturamento

            Dim lstrSituacao As String
            Dim lstrRota As String
            Dim lstrRotas As String

            Dim EntidadeLeitorista = New entidadeLog_LeituristaRota
            Dim RepositorioLeitorista = New dalmera.BLL.Repositorio.repositorioLog_LeituristaRota
            Dim lstrRotaControle As String
            Dim Entidade_03 = New entidadeDm_RotaItem
            Dim Entidade_04 = New entidadeDm_Consumidor
            Dim Entidade_05 = New entidadeDm_Medidor
            Dim Entidade_06 = New entidadeDm_medidorcanal
            Dim Repositorio_Dm = New dalmera.BLL.Repositorio.repositorioAgenciaVirtual

            Dim dtbConsumidores As New DataTable
            Dim dtbMedidor_Canal As New DataTable

            Dim linhas_02 As Integer = 0
            ' Assumes the config value is "MM/YYYY": Substring(3,4) takes the year and
            ' Substring(0,2) the month, giving "YYYYMM".
            Dim lstrAnoMes As String = GetConfig("mes.ano.faturamento").ToString.Substring(3, 4) & GetConfig("mes.ano.faturamento").ToString.Substring(0, 2)
            Dim lintPercentualMedia As Short = GetConfig("percentual.media", Nothing, Nothing, "")


            Dim intNMeses As Integer = 0
            Dim intQMedia As Integer = 0
            Dim intMedia As Integer = 0

            Dim datValidade As String = String.Empty


            Dim Domain_Atualiza = New entidadeAtualizaBancoDados
            Dim Repo_Atualiza = New repositorioAtualizaBancoDados
            Dim tabela_a_verificar As String = "agencia_virtual"


            lblInfo.Text = " Preparando banco de dados..."


            lstrSituacao = String.Empty

            ' The result is " " when nothing has been sent. Any other value lists already-sent
            ' routes, which are shown and then excluded from the filter on the next line.
            lstrRota = VerificaRotasProcessadas()
            If lstrRota <> " " Then
                MessageBox.Show("Rotas que já foram Enviadas:" & vbNewLine & lstrRota, "Enviar", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            lstrRotas = MontaFiltroRotas(lstrRota)
            If Len(lstrRotas) = 0 Then
                MessageBox.Show("Você precisa selecionar ao menos uma rota!" & vbNewLine & " ou " & vbNewLine & " Rotas selecionadas já foram processadas ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lblInfo.Text = ""
                Me.lblInfo.Refresh()
                Exit Sub
            End If
            ' A reader is only required when the combo holds more than the placeholder entry at
            ' index 0.
            If cboLeiturista.SelectedIndex = 0 And cboLeiturista.Items.Count > 1 Then
                MessageBox.Show("Você precisa selecionar um Leiturista!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lblInfo.Text = ""
                Me.lblInfo.Refresh()
                Exit Sub
            End If

            ofrmAguarde = New frmAguarde
            ofrmAguarde.Show(Me)


            ' CheckState 1 is Checked. Each checked box adds a quoted code with a trailing comma;
            ' for example, Cortados and Ligado give "'C','L',".
            If chkDesligados.CheckState = 1 Then
                lstrSituacao = lstrSituacao & "'D',"
            End If
            If chkCortados.CheckState = 1 Then
                lstrSituacao = lstrSituacao & "'C',"
            End If
            If chkInativos.CheckState = 1 Then
                lstrSituacao = lstrSituacao & "'I',"
            End If
            If chkLigado.CheckState = 1 Then
                lstrSituacao = lstrSituacao & "'L',"
            End If

            ' Removes the last comma. This needs at least one situation box checked: with none,
            ' Remove(-1) throws, and the Catch reports the error.
            Entidade.SITUACAO = lstrSituacao.Remove(lstrSituacao.Length - 1)

            Entidade.ROTA = lstrRotas
            Entidade.ANO_MES = lstrAnoMes
            ' The connection-date filter is 15 days before the reading date and is also passed as
            ' "yyyy-mm-dd" text in DATALIGACAO.
            Entidade.DATA_LIGACAO = DateAdd(DateInterval.Day, -15, dtpLeitura.Value)
            Entidade.DATALIGACAO = VB6.Format(Entidade.DATA_LIGACAO, "yyyy-mm-dd")


            lrs = Repositorio.Select_20(Entidade)

            ' The wait dialog covers only the query; progress for the insert loop is shown on
            ' ProgressBar.
            If ofrmAguarde.Visible = True Then ofrmAguarde.Close()

            If lrs.Count > 0 Then

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lrs.Count)

                lstrRotaControle = ""

                For Each Domain As entidadeUCFaturamento In lrs

                    'ITEM DE ROTAS PROGRAMADAS
                    Entidade_03.RotaId = Domain.ROTA
                    ' The same entity instances are reused on every pass and each field is
                    ' reassigned. The Id read from Entidade_03 and Entidade_05 after their inserts
                    ' links the child rows, so the insert order route item, consumer, meter,
                    ' channel must be kept.
                    Entidade_03.TipoOcorrenciaId = 0
                    Entidade_03.StatusRotaItemId = 0
                    Entidade_03.Sincronizado = 0
                    Repositorio_Dm.InsertRotaItem(Entidade_03)

                    'Adiciona Consumidor
                    Entidade_04.RotaItemId = Entidade_03.Id
                    Entidade_04.Consumidor = Domain.CONS_ID
                    Entidade_04.UC = Domain.ID
                    Entidade_04.Nome = ModuloGlobal.RemoverCaracteresEspeciais(Domain.NOME)
                    Entidade_04.Sequencia = Domain.SEQUENCIA
                    Entidade_04.Zona = Domain.ZONA
                    Entidade_04.Livro = Domain.LIVRO
                    Entidade_04.Conta = Domain.CONTA
                    Entidade_04.Grupo = IIf(Domain.GRUPO.Length < 2, Domain.GRUPO, Domain.GRUPO.Remove(Domain.GRUPO.Length - 1))
                    Entidade_04.Situacao = Domain.SITUACAO
                    Entidade_04.Classe = Domain.CLAS
                    Entidade_04.SubClasse = 0
                    Entidade_04.FotoObrigatoria = 0

                    Entidade_04.EnderecoRua = ModuloGlobal.RemoverCaracteresEspeciais(Domain.END)
                    Entidade_04.EnderecoNumero = IIf(Domain.NUMERO = "", 0, Domain.NUMERO)
                    Entidade_04.EnderecoComplemento = ModuloGlobal.RemoverCaracteresEspeciais(Domain.COMPLEMENT)
                    Entidade_04.EnderecoCEP = IIf(IsDBNull(Domain.CEP), "0", IIf(Domain.CEP = "", "0", Domain.CEP))
                    Entidade_04.EnderecoBairro = ModuloGlobal.RemoverCaracteresEspeciais(Domain.BAIRRO)
                    Entidade_04.EnderecoCidade = ModuloGlobal.RemoverCaracteresEspeciais(Domain.CIDADE)
                    Entidade_04.EnderecoUF = Domain.UF

                    ' The configured percentage is sent together with the fixed bounds 40.0 and
                    ' 160.0.
                    Entidade_04.MediaConsumoPercentual = lintPercentualMedia
                    Entidade_04.MediaConsumoMenor = 40.0
                    Entidade_04.MediaConsumoMaior = 160.0
                    Entidade_04.Numero_Caixa = ModuloGlobal.RemoverCaracteresEspeciais(Domain.Numero_Caixa)

                    ' Averages the last 12 months of invoices. intQMedia is passed ByRef and is
                    ' never reset in this loop, so its value carries over from one consumer into
                    ' the next call. The Double result is rounded when stored in the Integer
                    ' intMedia, so 152.75 becomes 153.
                    intMedia = CalcMediaMensalLocal(Entidade_04.Zona, Entidade_04.Livro, Entidade_04.Conta, 12, Domain.CONS_ID, Domain.ID, intQMedia, True)
                    Entidade_04.MediaConsumoMensal = intMedia
                    Repositorio_Dm.InsertConsumidor(Entidade_04)

                    'Adiciona Medidor
                    linhas_02 = 0

                    Entidade_05.RotaItemId = Entidade_03.Id
                    Entidade_05.Numero = Domain.NUM
                    Entidade_05.Modelo = Domain.MODELO
                    Entidade_05.Tipo = Domain.IDTIPO_MEDIDOR.ToString
                    Entidade_05.TipoPadraoMedicao = Domain.IDTIPO_PADRAO_MEDICAO.ToString
                    Entidade_05.Fabricante = ""

                    Repositorio_Dm.InsertMedidor(Entidade_05)

                    'Adiciona Medidor_Canal
                    Entidade_06.MedidorId = Entidade_05.Id
                    ' Only channel 3 is created, with multiplier 1. The previous reading comes
                    ' from ULTLEIT, while the current reading and consumption start at 0 for the
                    ' app to fill in.
                    Entidade_06.Canal = 3
                    Entidade_06.CanalAtivo = 1
                    Entidade_06.CanalFatorMultiplicacao = 1
                    Entidade_06.grupo = IIf(Domain.GRUPO.Length < 2, Domain.GRUPO, Domain.GRUPO.Remove(Domain.GRUPO.Length - 1))
                    Entidade_06.tarifa_branca = 0
                    Entidade_06.micro_geracao = 0
                    Entidade_06.irrigacao_agricultura = 0
                    Entidade_06.CanalLeituraAnterior = Domain.ULTLEIT
                    Entidade_06.CanalLeituraAtual = 0
                    Entidade_06.Consumo = 0
                    Repositorio_Dm.InsertMedidorCanal(Entidade_06)

                    'Controle do Leiturista
                    If lstrRotaControle <> Domain.ROTA Then
                        If cboLeiturista.Items.Count > 1 Then
                            EntidadeLeitorista.IdLeiturista = cboLeiturista.SelectedValue
                            EntidadeLeitorista.Rota = VB6.Format(IIf(IsDBNull(Domain.ROTA), "0", Domain.ROTA), "0000")
                            EntidadeLeitorista.DataEnvio = DateTime.Now
                            RepositorioLeitorista.Insert(EntidadeLeitorista)

                            lstrRotaControle = Domain.ROTA

                        End If
                    End If

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1)

                Next

            End If

            lblInfo.Text = "Finalizado!"
            Me.lblInfo.Refresh()
            MessageBox.Show("Envio realizado !", "Enviar", MessageBoxButtons.OK, MessageBoxIcon.Information)

            lblPerc.Text = ""
            Me.lblPerc.Refresh()

            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0)

            ' After a successful send every route is unchecked, which also clears chkTodasRotas
            ' through the ItemChecked handler.
            Call CheckAllListView(Me.lsvRotas, False)

        Catch ex As Exception
            ' The dialog can still be open if the query itself failed.
            If ofrmAguarde IsNot Nothing AndAlso ofrmAguarde.Visible Then ofrmAguarde.Close()
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub RetornoLeiturasAPP() 'AGENCIA VIRTUAL
        Try

            Dim lrs, lrsGDrive As Object
            Dim Entidade = New entidadeAgenciaVirtual
            Dim Repository = New dalmera.BLL.Repositorio.repositorioLeitmensal
            Dim RepositoryFoto = New dalmera.BLL.Repositorio.repositorioLeituraMensalFoto
            Dim RepositoryApp = New dalmera.BLL.Repositorio.repositorioAgenciaVirtual

            Dim lstrSituacao As String
            Dim lstrRota As String
            Dim strRotas As String
            Dim lstrAnoMes As String = GetConfig("mes.ano.faturamento").ToString.Substring(3, 4) & GetConfig("mes.ano.faturamento").ToString.Substring(0, 2)

            lblInfo.Text = " Preparando banco de dados..."

            lstrSituacao = String.Empty

            ' Passing " " means no checked route is excluded.
            strRotas = MontaFiltroRotas(" ")

            If Len(strRotas) = 0 Then
                MessageBox.Show("Você precisa selecionar ao menos uma rota!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lblInfo.Text = ""
                Me.lblInfo.Refresh()
                Exit Sub
            End If

            ' Any route returned here is missing from the monthly reading book, and then the whole
            ' receive is cancelled.
            lstrRota = VerificaRotaLeitMensal(strRotas)
            If lstrRota <> " " Then
                MessageBox.Show("Rotas não constam no Cadero de Leitura:" & vbNewLine & vbNewLine & lstrRota & vbNewLine & vbNewLine & "Processamento Cancelado", "Receber", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Routes that already have received readings need confirmation, because continuing
            ' overwrites them.
            lstrRota = VerificaLeitMensalRecebida(strRotas)
            If lstrRota <> " " Then
                If MessageBox.Show("Essas Rotas já possuem leituras realizadas, as leituras serão sobrepostas." & vbNewLine & vbNewLine & lstrRota & vbNewLine & vbNewLine & "Deseja continuar mesmo assim?", "Receber", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' The same entity serves first as the route filter and then, reassigned field by
            ' field, as the row for each update.
            Entidade.ROTAS = strRotas

            lrs = RepositoryApp.SelectRetornoAPP(Entidade)

            If lrs.Count > 0 Then

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lrs.Count)

                For Each Domain As entidadeAgenciaVirtual In lrs

                    ' The photos for this route item are fetched before the reading update and
                    ' inserted after it.
                    lrsGDrive = RepositoryApp.SelectFotosRotaId(Domain)

                    Entidade.RotaItemId = Domain.RotaItemId
                    Entidade.RotaId = Domain.RotaId
                    Entidade.MedidorId = Domain.MedidorId
                    Entidade.Zona = Domain.Zona
                    Entidade.Livro = Domain.Livro
                    Entidade.Conta = Domain.Conta
                    Entidade.Consumidor = Domain.Consumidor
                    Entidade.UC = Domain.UC
                    ' When Media is nonzero, every channel reading is sent as 0 and the Media
                    ' value is passed along, so the update receives no meter values for that item.
                    Entidade.CanalLeituraAtual = If(Domain.Media = 0, Domain.CanalLeituraAtual, 0)
                    Entidade.canal_003_comum_leitura_atual = If(Domain.Media = 0, Domain.canal_003_comum_leitura_atual, 0)
                    Entidade.canal_004_ponta_leitura_atual = If(Domain.Media = 0, Domain.canal_004_ponta_leitura_atual, 0)
                    Entidade.canal_006_irrigante_leitura_atual = If(Domain.Media = 0, Domain.canal_006_irrigante_leitura_atual, 0)
                    Entidade.canal_006_intermediario_leitura_atual = If(Domain.Media = 0, Domain.canal_006_intermediario_leitura_atual, 0)
                    Entidade.canal_008_foraponta_leitura_atual = If(Domain.Media = 0, Domain.canal_008_foraponta_leitura_atual, 0)
                    Entidade.canal_055_reverso_leitura_atual = If(Domain.Media = 0, Domain.canal_055_reverso_leitura_atual, 0)
                    Entidade.canal_103_reverso_leitura_atual = If(Domain.Media = 0, Domain.canal_103_reverso_leitura_atual, 0)

                    Entidade.Atualizacao = Domain.Atualizacao
                    Entidade.TipoOcorrenciaId = Domain.TipoOcorrenciaId
                    Entidade.Media = Domain.Media
                    ' The config flag is read again for every record.
                    Entidade.Atualiza_Data = GetConfig("atualiza.data.leitura.aplicativo")

                    Repository.UpdateLeituraAtualAPP(Entidade)


                    If lrsGDrive.Count > 0 Then

                        For Each Domain_Foto As entidadeAgenciaVirtualFoto In lrsGDrive

                            ' The stored Base64 field holds base64 text as bytes. It is decoded to
                            ' an image, saved as JPEG, and the field is replaced with the raw JPEG
                            ' bytes before the insert. Both Using blocks dispose their objects
                            ' after each photo.
                            Using valor As Image = GetImageFromBLOBBase64(Domain_Foto.Base64)
                            Using memoryStream As New MemoryStream()
                                valor.Save(memoryStream, ImageFormat.Jpeg)
                                Domain_Foto.Base64 = memoryStream.ToArray()
                            End Using
                            End Using

                            Call RepositoryFoto.InsereImagemDoApp(Domain_Foto)

                        Next

                    End If

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1)

                Next

                ' The completion message only appears when at least one row came back; otherwise
                ' lblInfo keeps its "Preparando" text.
                lblInfo.Text = "Finalizado!"
                Me.lblInfo.Refresh()
                MessageBox.Show("Recebimento realizado !", "Receber", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Starts from " " and appends each padded route followed by " , ", then cuts the last two
    ''' characters. Routes 12 and 15 give " 0012 0015 ", and no rows leaves " ", the value callers
    ''' test for.
    ''' </summary>
    Private Function VerificaRotasProcessadas() As String 'ENVIAR LEITURA
        Try

            Dim strRota As String = " "
            Dim lrs As Object
            Dim Entidade = New entidadeDm_RotaItem
            Dim Repository = New repositorioAgenciaVirtual

            lrs = Repository.SelectRotasProcessadas(Entidade)
            If lrs.Count > 0 Then
                For Each Domain As entidadeDm_RotaItem In lrs
                    strRota = strRota & VB6.Format(IIf(IsDBNull(Domain.RotaId), "0", Domain.RotaId), "0000") & " , "
                    If Len(Trim(strRota)) > 0 Then
                        strRota = Strings.Left(strRota, Len(strRota) - 2)
                    End If
                Next
            End If

            Return strRota

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Uses the same " "-based list format as VerificaRotasProcessadas, filled with the routes that
    ''' SelectCountRota returns for the quoted route list.
    ''' </summary>
    Private Function VerificaRotaLeitMensal(ByVal lstrRotas As String) As String 'AGENCIA VIRTUAL
        Try

            Dim strRota As String = " "
            Dim lrs As Object
            Dim Entidade = New entidadeLeitmensal
            Dim Repository = New repositorioLeitmensal
            Dim dtbTotal As DataTable

            Entidade.ROTA = lstrRotas

            lrs = Repository.SelectCountRota(Entidade)

            If lrs.Count > 0 Then
                For Each Domain As entidadeLeitmensal In lrs
                    strRota = strRota & VB6.Format(IIf(IsDBNull(Domain.ROTA), "0", Domain.ROTA), "0000") & " , "
                    If Len(Trim(strRota)) > 0 Then
                        strRota = Strings.Left(strRota, Len(strRota) - 2)
                    End If
                Next

            End If

            Return strRota

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns, in the same format, the routes that SelectCountRotaRecebida reports for the given
    ''' routes; RetornoLeiturasAPP asks before overwriting them.
    ''' </summary>
    Private Function VerificaLeitMensalRecebida(ByVal lstrRotas As String) As String 'AGENCIA VIRTUAL
        Try

            Dim strRota As String = " "
            Dim lrs As Object
            Dim Entidade = New entidadeLeitmensal
            Dim Repository = New repositorioLeitmensal
            Dim dtbTotal As DataTable

            Entidade.ROTA = lstrRotas

            lrs = Repository.SelectCountRotaRecebida(Entidade)

            If lrs.Count > 0 Then
                For Each Domain As entidadeLeitmensal In lrs
                    strRota = strRota & VB6.Format(IIf(IsDBNull(Domain.ROTA), "0", Domain.ROTA), "0000") & " , "
                    If Len(Trim(strRota)) > 0 Then
                        strRota = Strings.Left(strRota, Len(strRota) - 2)
                    End If
                Next

            End If

            Return strRota

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Private Sub frmEnviarRotaParaLeituraAPP_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub
    ''' <summary>
    ''' Reads the bytes as UTF-8 text and strips a JPEG data-URL prefix if there is one.
    ''' Convert.FromBase64String throws on text that is not valid base64. The stream is not disposed
    ''' here because Image.FromStream needs it open for the image's lifetime.
    ''' </summary>
    Private Shared Function GetImageFromBLOBBase64(pBytBLOBData() As Byte) As Image
        Dim strBase64String As String = System.Text.Encoding.UTF8.GetString(pBytBLOBData)
        strBase64String = strBase64String.Replace("data:image/jpeg;base64,", "")
        Return Image.FromStream(New IO.MemoryStream(Convert.FromBase64String(strBase64String)))
    End Function
    ''' <summary>
    ''' Returns the average invoice value over the invoices Select_9 finds for the consumer and
    ''' unit, with aintNMeses passed as MESANO_REF. It also counts consumption-by-average invoices
    ''' into alngQMedia. Any exception is swallowed and the function returns 0.
    ''' </summary>
    Public Function CalcMediaMensalLocal(ByVal astrZona As String,
                                     ByVal astrLivro As String,
                                     ByVal astrConta As String,
                                     ByVal aintNMeses As Short,
                                     ByVal alngConsId As Integer,
                                     ByVal alngUnidId As Integer,
                                     Optional ByRef alngQMedia As Integer = 0,
                                     Optional ByRef ablnGrade As Boolean = False) As Double

        Dim lintRecs As Short
        Dim lrs_Tot As Object
        Dim Domain As New entidadeNf
        Dim Repository = New repositorioNf
        Dim lstrAnoMesAtual As String = ""
        Dim lintMesAno As Integer

        Dim lstrItensServ As String
        Dim lstrCod As String
        Dim lsngVlr As Double
        Dim lsngMedia As Double
        Dim lsngSoma As Double
        Dim lsngMediaMensal As Double
        Dim lstrRef As String
        Dim lintMesAnoAtual As Integer = 1

        Try


            Domain.ZONA = astrZona
            Domain.LIVRO = astrLivro
            Domain.CONTA = astrConta
            Domain.UNID_ID = alngUnidId
            Domain.CONS_ID = alngConsId
            Domain.MESANO_REF = aintNMeses

            ' The SQL reformats the configured mes.ano.faturamento value with STR_TO_DATE and
            ' DATE_FORMAT to give the billing reference for the query.
            Domain.ANOMES_FAT = GetValorTabela("", "", "", lstrAnoMesAtual,
                                          "", "SELECT DATE_FORMAT(STR_TO_DATE(CONCAT('01/', valor), CONCAT('%', CHAR(100), '/%', CHAR(109), '/%', CHAR(89))), CONCAT('%', CHAR(89), '%', CHAR(109)))  FROM `configuracoes` WHERE `nome` = 'mes.ano.faturamento'")


            lrs_Tot = Repository.Select_9(Domain)

            If lrs_Tot.Count > 0 Then

                lintRecs = lrs_Tot.Count()

                For Each Entidade As entidadeNf In lrs_Tot

                    lintMesAno = IIf(IsDBNull(Entidade.MESANO_REF), 0, Entidade.MESANO_REF)

                    lstrItensServ = Trim(IIf(IsDBNull(Entidade.ITENSSERV), "", Entidade.ITENSSERV))

                    lstrCod = ""
                    lsngMedia = 0.0#
                    lstrRef = ""

                    ' When the item text contains "90410000", the 10 characters starting there
                    ' form the item code whose value marks an invoice billed by average.
                    If InStr(1, lstrItensServ, "90410000", vbBinaryCompare) > 0 Then
                        lstrCod = Mid(lstrItensServ, InStr(1, lstrItensServ, "90410000", vbBinaryCompare), 10)
                        lsngMedia = BuscaVlrItem(lstrItensServ, lstrCod)
                        lstrRef = BuscaRefItem(lstrItensServ, lstrCod)
                    Else
                        lsngMedia = 0.0#
                    End If
                    ' The invoice value comes from item "030201008", with "030301009" as the
                    ' fallback when the first is 0.
                    lsngVlr = BuscaVlrItem(lstrItensServ, "030201008")

                    If lsngVlr = 0.0# Then
                        lsngVlr = BuscaVlrItem(lstrItensServ, "030301009")
                    End If

                    ' Invoices with neither item still count in the divisor. For example, 12
                    ' invoices where 10 sum to 1100 give 1100/12, about 91.67, before Truncate.
                    lsngSoma = lsngSoma + lsngVlr

                    ' A value of exactly 1 adds to the counter. Any other value resets it to 0,
                    ' unless it has already passed 1: the sequence 1,0 ends at 0, but 1,1,0 stays
                    ' at 2.
                    If lsngMedia = 1.0# Then
                        alngQMedia = alngQMedia + 1
                    ElseIf Not (alngQMedia > 1) Then
                        alngQMedia = 0
                    End If
                Next Entidade


            End If

            ' With no invoices lintRecs stays 0, and the average is 0 instead of a division by
            ' zero.
            If lintRecs > 0 Then
                lsngMediaMensal = Truncate(lsngSoma / lintRecs, 2)
            Else
                lsngMediaMensal = 0.0#
            End If
            Return lsngMediaMensal

        Catch ex As Exception

        End Try

    End Function

End Class
