' Builds a report of reading occurrences for the logged-in user, filtered by route, occurrence
' code and period. On load the form fills the route and occurrence checklists and clears the
' user's rows from a temporary occurrences table. ProcessarDados then picks a source table from
' the option buttons and turns the checked list items into SQL filter fragments. It copies the
' matching rows into that temporary table under the user's login. Printing (lPrint) and CSV export
' (ExportarArquivo) both read back only those rows, so Processar must run before either gives
' results.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmRelOcorrencias
    ''' <summary>
    ''' Base file name without folder or extension. NomeArquivo sets it and cmdProcura_Click uses it
    ''' to build the .CSV path.
    ''' </summary>
    Dim istrNmArq As String

    Private Sub frmRelOcorrencias_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim objTempOcorrencias As New ENTIDADE.entidadeTempOcorrencias
        Dim repTempOcorrencias As New BLL.Repositorio.repositorioTempOcorrencias

        Try

            Call lPreencherList()

            lblInfo.Text = String.Empty
            lblInfo.Refresh()

            'Definido campo mês/ano para faturamento manual
            dtpMesAno.Value = "01/" & GetConfig("mes.ano.faturamento")
            dtpIni.Value = dtpMesAno.Value
            dtpFim.Value = dtpMesAno.Value

            'Excluir registros antigos
            objTempOcorrencias.NM_USUARIO = vUsuario.LOGIN
            repTempOcorrencias.Execute(objTempOcorrencias)
            Call lDelete(objTempOcorrencias)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lsvRotas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvRotas.Click

        Try
            ' Item 0 is always the "Todas as rotas" row, which PreencherListRotas adds first.
            ' Every other row is a route, so touching any route clears the "all" row.
            If lsvRotas.Items.Count > 0 Then
                If lsvRotas.FocusedItem.Text.ToString = "Todas as rotas" Then
                    If lsvRotas.FocusedItem.Checked = True Then
                        CheckAllListView(lsvRotas, False)
                    Else
                        If (lsvRotas.FocusedItem.Checked = False) Then
                            CheckAllListView(lsvRotas, True)
                        End If
                    End If
                Else
                    If lsvRotas.FocusedItem.Checked = False Then
                        lsvRotas.Items(0).Checked = False
                        lsvRotas.FocusedItem.Checked = True
                    Else
                        lsvRotas.Items(0).Checked = False
                        lsvRotas.FocusedItem.Checked = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lsvOcorrencias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvOcorrencias.Click

        Try
            If lsvOcorrencias.Items.Count > 0 Then
                ' Row layout set by PreencherListOcorrencias: index 0 is "all", 1 is "with
                ' average", 2 is "without average", and real codes start at index 3. The
                ' hard-coded indexes 0, 1 and 2 below depend on that order.
                If lsvOcorrencias.FocusedItem.Text.ToString = "Todas as ocorrências" Then
                    If lsvOcorrencias.FocusedItem.Checked = True Then
                        CheckAllListView(lsvOcorrencias, False)
                    Else
                        If (lsvOcorrencias.FocusedItem.Checked = False) Then
                            CheckAllListView(lsvOcorrencias, True)
                            ' "Check all" also ticked the two filter rows, so they are unticked
                            ' again to keep only one selector active.
                            lsvOcorrencias.Items(1).Checked = False
                            lsvOcorrencias.Items(2).Checked = False
                        End If
                    End If
                ElseIf lsvOcorrencias.FocusedItem.Text.ToString = "Somente com média" Then
                    If lsvOcorrencias.FocusedItem.Checked = True Then
                        ' The three-argument overload only touches rows whose third column equals
                        ' "S", the rows whose average flag came out as 1 when the list was filled.
                        CheckAllListView(lsvOcorrencias, False, "S")
                    Else
                        If (lsvOcorrencias.FocusedItem.Checked = False) Then
                            CheckAllListView(lsvOcorrencias, True, "S")
                            lsvOcorrencias.Items(0).Checked = False
                            lsvOcorrencias.Items(2).Checked = False
                        End If
                    End If
                ElseIf lsvOcorrencias.FocusedItem.Text.ToString = "Somente sem média" Then
                    If lsvOcorrencias.FocusedItem.Checked = True Then
                        CheckAllListView(lsvOcorrencias, False, "N")
                    Else
                        If (lsvOcorrencias.FocusedItem.Checked = False) Then
                            CheckAllListView(lsvOcorrencias, True, "N")
                            lsvOcorrencias.Items(0).Checked = False
                            lsvOcorrencias.Items(1).Checked = False
                        End If
                    End If
                Else
                    ' A plain code row is toggled by its current state, and the "all" row is
                    ' always cleared, because the selection is no longer everything.
                    If lsvOcorrencias.FocusedItem.Checked = False Then
                        lsvOcorrencias.Items(0).Checked = False
                        lsvOcorrencias.FocusedItem.Checked = True
                    Else
                        lsvOcorrencias.Items(0).Checked = False
                        lsvOcorrencias.FocusedItem.Checked = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbArrec_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbArrec.CheckedChanged

        Try
            ' Late-bound read of the sender's Checked. The handler acts only for the button that
            ' became checked, so the CheckedChanged raised by the button being unchecked does
            ' nothing.
            If eventSender.Checked Then
                ' Leitura and transição filter by a single month (dtpMesAno); arrecadação filters
                ' by a start/end range (dtpIni/dtpFim). Exactly one group of pickers is enabled.
                _lblAux_0.Enabled = opbLeit.Checked Or opbTran.Checked
                _lblAux_1.Enabled = opbArrec.Checked
                _lblAux_2.Enabled = opbArrec.Checked
                dtpMesAno.Enabled = opbLeit.Checked Or opbTran.Checked
                dtpIni.Enabled = opbArrec.Checked
                dtpFim.Enabled = opbArrec.Checked
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbLeit_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbLeit.CheckedChanged

        Try
            If eventSender.Checked Then
                _lblAux_0.Enabled = opbLeit.Checked Or opbTran.Checked
                _lblAux_1.Enabled = opbArrec.Checked
                _lblAux_2.Enabled = opbArrec.Checked
                dtpMesAno.Enabled = opbLeit.Checked Or opbTran.Checked
                dtpIni.Enabled = opbArrec.Checked
                dtpFim.Enabled = opbArrec.Checked
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub opbTran_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbTran.CheckedChanged

        Try
            If eventSender.Checked Then
                _lblAux_0.Enabled = opbLeit.Checked Or opbTran.Checked
                _lblAux_1.Enabled = opbArrec.Checked
                _lblAux_2.Enabled = opbArrec.Checked
                dtpMesAno.Enabled = opbLeit.Checked Or opbTran.Checked
                dtpIni.Enabled = opbArrec.Checked
                dtpFim.Enabled = opbArrec.Checked
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dtpFim_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpFim.Leave

        Try
            ' "yyyymm" turns each date into a sortable integer, so the months compare numerically.
            ' For example, an end in month 2 and a start in month 3 of the same year give 2 < 3,
            ' and the end is reset.
            If CInt(VB6.Format(dtpFim.Value, "yyyymm")) < CInt(VB6.Format(dtpIni.Value, "yyyymm")) Then
                ' The end becomes the last day of the start month, built as a day/month/year
                ' string and converted back to a Date under the current culture.
                dtpFim.Value = UltimoDiaMes(dtpIni.Value.Month, dtpIni.Value.Year) & "/" & dtpIni.Value.Month & "/" & dtpIni.Value.Year
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dtpIni_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpIni.Leave

        Try
            ' Leaving the start picker always moves the end to the last day of the start's month,
            ' giving a one-month range by default.
            dtpFim.Value = UltimoDiaMes(dtpIni.Value.Month, dtpIni.Value.Year) & "/" & dtpIni.Value.Month & "/" & dtpIni.Value.Year
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdExportar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExportar.Click
        Try

            ' Export needs a target path; cmdProcura_Click fills it.
            If Trim(txtArq.Text) <> "" Then
                Cursor = Cursors.WaitCursor
                ' Controls are disabled while work runs. ExportarArquivo and ProcessarDados catch
                ' their own exceptions, so the re-enable below is still reached when they fail.
                Call LigDes(False)

                Call ExportarArquivo()
                Call LigDes(True)
                Cursor = Cursors.Default
            Else
                MessageBox.Show("Você precisa selecionar o caminho e o arquivo para exportação!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click

        Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            Cursor = Cursors.WaitCursor
            Call LigDes(False)

            Call ProcessarDados()

            Call LigDes(True)
            Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdProcura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcura.Click

        Try
            Dim strArqAnterior As String = txtArq.Text
            ' Generates a fresh file name first, so the chosen folder is combined with a new
            ' timestamped name.
            NomeArquivo()
            If fbdTsee.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                ' On cancel, the path shown before the dialog is restored.
                txtArq.Text = strArqAnterior
                Exit Sub
            End If
            Dim strPath As String = fbdTsee.SelectedPath & "\"
            ' Final path is folder + generated name + ".CSV". This overwrites whatever NomeArquivo
            ' put in the text box.
            txtArq.Text = strPath & istrNmArq & ".CSV"
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub NomeArquivo()
        Try
            Dim arquivo_invertido As String
            Dim extensao As String

            txtArq.Text = My.Application.Info.DirectoryPath & "\" & istrNmArq & "." & dialArqOpen.DefaultExt
            ' Name pattern: "List_Oc_" + company acronym + start-picker month/year + the current
            ' time down to seconds, so repeated exports in different seconds get distinct names.
            istrNmArq = "List_Oc_" & gstrEmpresa_Sigla & "_" & VB6.Format(dtpIni.Value, "MMYYYY") & "_" & Format(Now, "ddMMyyyyHHmmss")

            ' The path is reversed so that InStr finds the last backslash. Mid keeps everything
            ' from there, and reversing back yields the directory with its trailing "\", onto
            ' which the new name and extension are appended.
            arquivo_invertido = StrReverse(txtArq.Text)
            txtArq.Text = StrReverse(Mid(arquivo_invertido, InStr(arquivo_invertido, "\"))) & istrNmArq & "." & extensao

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: NomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click

        Try
            Call lPrint()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lClose()

        Try
            Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Single switch for all action buttons and the four option frames. False blocks user input
    ''' during processing and True restores it.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try
            cmdProcessar.Enabled = ablnModo
            cmdExportar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            fmeAux(0).Enabled = ablnModo
            fmeAux(1).Enabled = ablnModo
            fmeAux(2).Enabled = ablnModo
            fmeAux(3).Enabled = ablnModo
            cmdFechar.Enabled = ablnModo
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overload that sets every row, including the "all" selector rows at the top.
    ''' </summary>
    Private Sub CheckAllListView(ByRef vlist As ListView, ByVal vCheck As Boolean)

        Try
            Dim vcont As Integer

            For vcont = 0 To vlist.Items.Count - 1
                vlist.Items(vcont).Checked = vCheck
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CheckAllListView(ByRef vlist As ListView, ByVal vCheck As Boolean, ByVal vCheckValue As String)

        Try
            Dim vcont As Integer

            For vcont = 0 To vlist.Items.Count - 1
                ' Filters on the third column (index 2), the average flag "S"/"N". The selector
                ' rows carry an empty string there, so they are never matched.
                If vlist.Items(vcont).SubItems(2).Text = vCheckValue Then
                    vlist.Items(vcont).Checked = vCheck
                End If
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub lPreencherList()
        Try
            Call PreencherListRotas()
            Call PreencherListOcorrencias()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lPrint()

        ' The report document, logo entity and data set are assembled here and handed to the
        ' shared viewer form.
        Dim rptReport As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim tblRelatorio As DataTable
        Dim objUsuario As New ENTIDADE.entidadeTempOcorrencias
        Dim repUsuario As New BLL.Repositorio.repositorioTempOcorrencias
        Dim objEmpresaLogo As New ENTIDADE.entidadeEmpresa
        Dim repEmpresaLogo As New BLL.Repositorio.repositorioEmpresa
        Dim objEmpresaLogoSelect As Object
        Dim objEmpresaLogoDataRow As Byte()
        Dim dtcImage As DataColumn
        Dim dstRelatorio As DataSet

        Try

            'Buscar logomarca da empresa
            objEmpresaLogoSelect = repEmpresaLogo.Select(objEmpresaLogo)

            If objEmpresaLogoSelect.Count <> 0 Then
                ' If several company records come back, the loop keeps the last one's logo.
                For Each obj As ENTIDADE.entidadeEmpresa In objEmpresaLogoSelect
                    objEmpresaLogoDataRow = obj.LOGOTIPO
                Next
            End If

            objUsuario.NM_USUARIO = vUsuario.LOGIN

            ' Select_2 receives only the login, reading back the rows ProcessarDados stored for
            ' this user.
            tblRelatorio = repUsuario.Select_2(objUsuario)

            'Caso exista, concatenacao dos dados na datatable a fim de disponibilizar a imagem para o relatório(BD x Relatório)
            If tblRelatorio.Rows.Count > 0 Then
                ' A byte-array column whose DefaultValue is the logo is filled into every existing
                ' row when added. This lets the report draw the image from the same table as the
                ' data. It is only added when there are rows to carry it.
                dtcImage = New DataColumn("IMAGE", GetType(Byte()))
                dtcImage.DefaultValue = objEmpresaLogoDataRow
                tblRelatorio.Columns.Add(dtcImage)
            End If

            dstRelatorio = New DataSet
            dstRelatorio.Tables.Add(tblRelatorio)
            ' The table is renamed before binding so the report receives it under this fixed name.
            dstRelatorio.Tables.Item(0).TableName = "REL_TEMP_OCORRENCIAS"

            ' An empty result stops here with a message, before any report object is created.
            If dstRelatorio.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            rptReport = New rptRelOcorrencias
            rptReport.SetDataSource(dstRelatorio)
            ' The viewer form is used through its default instance and shown modally, so this
            ' method returns only after the viewer closes.
            frmViewRelatorios.rpt = rptReport
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de Ocorrências"
            frmViewRelatorios.ShowDialog()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub PreencherListRotas()
        Dim TagList As String
        Dim objRotas As Object
        Dim objLeitMensal As New ENTIDADE.entidadeLeitmensal
        Dim repLeitMensal As New BLL.Repositorio.repositorioLeitmensal

        Try

            With lsvRotas
                .Items.Clear()
                .Columns.Clear()
                ' Columns were just cleared, so this condition holds and the single "Rota" column
                ' is always recreated. 1800 twips are converted to pixels for the width.
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Rota", CInt(VB6.TwipsToPixelsX(1800)))
                End If
                .Items.Add("Todas as rotas")
                ' The "T" sub-item marks the "all" row; route rows get no sub-item.
                .Items(.Items.Count - 1).SubItems.Add("T")
            End With

            objRotas = repLeitMensal.Select_4(objLeitMensal)

            If objRotas.Count <> 0 Then
                'Barra de progresso
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, CInt(objRotas.Count))

                For Each objRota As ENTIDADE.entidadeLeitmensal In objRotas
                    ' A DBNull route is listed as "0", so it can still be selected and becomes '0'
                    ' in the route filter.
                    TagList = IIf(IsDBNull(objRota.ROTA) = True, "0", objRota.ROTA)
                    With lsvRotas
                        .Items.Add(TagList)
                    End With
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " rotas")
                Next
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub PreencherListOcorrencias()
        Dim TagList, strDescricao As String
        Dim objMedia As Short
        Dim objOcorrencia As New ENTIDADE.entidadeOcorrencia
        Dim repOcorrencia As New BLL.Repositorio.repositorioOcorrencia
        Dim objOcorrencias As Object

        Try

            With lsvOcorrencias
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    ' Three columns: description (item text), code (SubItems(1), used by
                    ' ProcessarDados) and average flag (SubItems(2), used by CheckAllListView).
                    .Columns.Add("", "Descrição", CInt(VB6.TwipsToPixelsX(2800)))
                    .Columns.Add("Cód.", CInt(VB6.TwipsToPixelsX(650)), HorizontalAlignment.Center)
                    .Columns.Add("Média", CInt(VB6.TwipsToPixelsX(650)), HorizontalAlignment.Center)
                End If
                .Items.Add("Todas as ocorrências")
                .Items(.Items.Count - 1).SubItems.Add("T")
                .Items(.Items.Count - 1).SubItems.Add("")
            End With

            ' The code is passed as a quoted SQL literal, quotes included, to Select_3.
            objOcorrencia.COD = "'" & "00" & "'"
            objOcorrencias = repOcorrencia.Select_3(objOcorrencia)

            ' The "with/without average" selector rows are added only when codes exist. When they
            ' are present, real codes start at index 3, the index ProcessarDados starts from.
            If objOcorrencias.Count <> 0 Then
                With lsvOcorrencias
                    .Items.Add("Somente com média")
                    .Items(.Items.Count - 1).SubItems.Add("S")
                    .Items(.Items.Count - 1).SubItems.Add("")
                    .Items.Add("Somente sem média")
                    .Items(.Items.Count - 1).SubItems.Add("N")
                    .Items(.Items.Count - 1).SubItems.Add("")
                End With

                'Barra de progresso
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, CInt(objOcorrencias.Count))

                For Each objItem As ENTIDADE.entidadeOcorrencia In objOcorrencias

                    strDescricao = Trim(IIf(IsDBNull(objItem.DESCRICAO) = True, "", objItem.DESCRICAO))
                    ' Codes are padded to two digits ("7" becomes "07"), matching the
                    ' LPAD(...,2,"0") and two-character MID comparisons in ProcessarDados.
                    TagList = VB6.Format(Trim(IIf(IsDBNull(objItem.COD) = True, "", objItem.COD)), "00")
                    objMedia = IIf(IsDBNull(objItem.MEDIA) = True, "", objItem.MEDIA)

                    With lsvOcorrencias
                        .Items.Add(strDescricao)
                        .Items(.Items.Count - 1).SubItems.Add(TagList)
                        ' Only a stored 1 shows "S"; any other value shows "N".
                        .Items(.Items.Count - 1).SubItems.Add(IIf(objMedia = 1, "S", "N"))
                    End With

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " ocorrência")

                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ExportarArquivo()
        Dim strLinhaArquivo As String
        Dim ArquivoNumero As Short
        Dim objTempOcorrencia As New ENTIDADE.entidadeTempOcorrencias
        Dim repTempOcorrencia As New BLL.Repositorio.repositorioTempOcorrencias
        Dim objTempOcorrencias As Object

        Try

            objTempOcorrencia.NM_USUARIO = vUsuario.LOGIN
            ' Only the current user's temporary rows are read, so the file holds what the last
            ' Processar run stored.
            objTempOcorrencias = repTempOcorrencia.Select(objTempOcorrencia)

            If objTempOcorrencias.Count <> 0 Then

                If Trim(txtArq.Text) <> String.Empty Then

                    'Abrindo arquivo para gravação
                    ArquivoNumero = FreeFile()
                    ' Output mode creates the file or truncates an existing one at that path.
                    FileOpen(ArquivoNumero, txtArq.Text, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

                    'Criando cabeçalho do arquivo
                    PrintLine(ArquivoNumero, "Mesano_Ref;Zona;Livro;Conta;Rota;Sequencia;Nome;Codocor;Desocor;")

                    'Barra de progresso
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, CInt(objTempOcorrencias.Count))

                    'Escrever dados no arquivo de exportação
                    For Each objItem As ENTIDADE.entidadeTempOcorrencias In objTempOcorrencias

                        strLinhaArquivo = String.Empty
                        ' The route is split into two columns: characters 3–4 become Rota and the
                        ' last four become Sequencia. For example, ROTA "01020345" gives Rota "02"
                        ' and Sequencia "0345".
                        strLinhaArquivo = strLinhaArquivo & Trim(IIf(IsDBNull(objItem.MESANO_REF) = True, "", objItem.MESANO_REF)) & ";" &
                                             Trim(IIf(IsDBNull(objItem.ZONA) = True, "", objItem.ZONA)) & ";" &
                                             Trim(IIf(IsDBNull(objItem.LIVRO) = True, "", objItem.LIVRO)) & ";" &
                                             Trim(IIf(IsDBNull(objItem.CONTA) = True, "", objItem.CONTA)) & ";" &
                                             Trim(IIf(IsDBNull(Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(objItem.ROTA, 4), 2)) = True, "", Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Left(objItem.ROTA, 4), 2))) & ";" &
                                             Trim(IIf(IsDBNull(Microsoft.VisualBasic.Right(objItem.ROTA, 4)) = True, "", Microsoft.VisualBasic.Right(objItem.ROTA, 4))) & ";" &
                                             Trim(IIf(IsDBNull(objItem.NOME) = True, "", objItem.NOME)) & ";" &
                                             Trim(IIf(IsDBNull(objItem.CODOCOR) = True, "", objItem.CODOCOR)) & ";" &
                                             Trim(IIf(IsDBNull(objItem.DESOCOR) = True, "", objItem.DESOCOR)) & ";"

                        PrintLine(ArquivoNumero, strLinhaArquivo)

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next

                    ' The file is closed only after all lines are written. The success message
                    ' appears only on this path, not when there are no rows or no path.
                    FileClose(ArquivoNumero)

                    MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                End If

            End If
        Catch ex As Exception
            ' On failure the open handle is released and nothing is shown to the user.
            If ArquivoNumero <> 0 Then FileClose(ArquivoNumero)
        End Try
    End Sub

    Private Sub ProcessarDados()
        Dim I As Integer
        Dim strCodOcorrencias As String
        Dim sCriterioRota As String
        Dim sCriterioOcorrencia As String
        Dim dstTable As String
        Dim intMesAno As Integer
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strRota As String
        Dim strNome As String
        Dim strCodocor As String
        Dim strDesocor As String
        Dim strMesAno As String
        Dim objTempOcorrencia As New ENTIDADE.entidadeTempOcorrencias
        Dim repTempOcorrencia As New BLL.Repositorio.repositorioTempOcorrencias
        Dim objTempOcorrencias As Object

        Try

            lblInfo.Text = " Buscando as ocorrências..."
            lblInfo.Refresh()

            strMesAno = GetConfig("mes.ano.faturamento")

            objTempOcorrencia.NM_USUARIO = vUsuario.LOGIN

            'Excluir registros antigos
            Call lDelete(objTempOcorrencia)

            'Definir aqui a tabela conforme a escolha

            If opbTran.Checked Then
                dstTable = "nftransicao"
            ElseIf opbArrec.Checked Then
                dstTable = "nf"
            ElseIf opbLeit.Checked Then
                dstTable = "leitmensal"
                ' Leitura for a month other than the configured billing month reads a per-month
                ' table. "mmyy" adds four digits, e.g. month 07 with a year ending 21 gives
                ' "leitmensalbkp0721".
                If VB6.Format(dtpMesAno.Value, "mm/yyyy") <> strMesAno Then
                    dstTable = dstTable & "bkp" & VB6.Format(dtpMesAno.Value, "mmyy")
                End If
                dstTable = dstTable & ""
            End If

            'Critérios Rotas
            sCriterioRota = ""
            sCriterioOcorrencia = ""

            With lsvRotas
                If .Items.Count > 0 Then
                    If .Items(0).Checked = False Then
                        ' Starts at 1 to skip the "all" row. Each checked route is quoted with
                        ' inner quotes doubled and followed by a comma.
                        For I = 1 To .Items.Count - 1
                            If CBool(.Items(I).Checked) = True Then
                                sCriterioRota = sCriterioRota & "'" & .Items(I).Text.Replace("'", "''") & "',"
                            End If
                        Next
                    End If
                End If
            End With

            If Len(Trim(sCriterioRota)) > 0 Then
                ' Drops the trailing comma and matches the first four characters of the source
                ' table's rota. Two checked routes 0101 and 0203 give IN ( '0101','0203').
                sCriterioRota = vbCrLf & _
                                "      AND MID(" & dstTable & ".`rota`,1,4) IN ( " & Microsoft.VisualBasic.Left(sCriterioRota, Len(sCriterioRota) - 1) & ") "
            End If

            'Critérios Ocorrências
            sCriterioOcorrencia = ""
            strCodOcorrencias = ""

            With lsvOcorrencias
                If .Items.Count > 0 Then
                    If .Items(0).Checked = False Then
                        ' Starts at 3 to skip the three selector rows. Checked codes are read from
                        ' the code column (SubItems(1)), not the description.
                        For I = 3 To .Items.Count - 1
                            If CBool(.Items(I).Checked) = True Then
                                strCodOcorrencias = strCodOcorrencias & "'" & .Items(I).SubItems(1).Text.Replace("'", "''") & "',"
                            End If
                        Next
                    End If
                End If
            End With

            If Len(Trim(strCodOcorrencias)) > 0 Then
                ' Left(...,10) also matches the "leitmensalbkp..." tables, which take the same
                ' ocorrenc column condition.
                If Microsoft.VisualBasic.Left(dstTable, 10) = "leitmensal" Then
                    sCriterioOcorrencia = vbCrLf & _
                                    "      AND LPAD(" & dstTable & ".`ocorrenc`, 2, ""0"") IN ( " & Microsoft.VisualBasic.Left(strCodOcorrencias, Len(strCodOcorrencias) - 1) & ") "
                Else
                    ' For the nf tables, the two-character code is read from itensserv at eight
                    ' characters past the first occurrence of the literal '90410000'.
                    sCriterioOcorrencia = vbCrLf & _
                                    "    AND MID(" & dstTable & ".`itensserv`, INSTR(itensserv,'90410000')+8, 2) IN ( " & Microsoft.VisualBasic.Left(strCodOcorrencias, Len(strCodOcorrencias) - 1) & ") "
                End If
            Else
                ' With no specific code checked, all codes except "00" are kept, so the report
                ' still excludes rows with code "00".
                If Microsoft.VisualBasic.Left(dstTable, 10) = "leitmensal" Then
                    sCriterioOcorrencia = vbCrLf & _
                                    "      AND LPAD(" & dstTable & ".`ocorrenc`, 2, ""0"") NOT IN ( ""00"") "
                Else
                    sCriterioOcorrencia = vbCrLf & _
                                    "    AND MID(" & dstTable & ".`itensserv`, INSTR(itensserv,'90410000')+8, 2) NOT IN ( ""00"") "
                End If
            End If

            ' Before Select_4, the entity's fields carry query parameters instead of row data:
            ' NOME holds the upper-cased source table, CODOCOR/DESOCOR hold the period bounds, and
            ' NM_USUARIO holds the SQL filter fragments.
            objTempOcorrencia.NOME = dstTable.ToUpper

            If opbArrec.Checked Then
                'Tratar período.
                objTempOcorrencia.CODOCOR = "01/" & VB6.Format(dtpIni.Value, "MM/yyyy")
                objTempOcorrencia.DESOCOR = UltimoDiaMes(dtpFim.Value.Month, dtpFim.Value.Year) & "/" & VB6.Format(dtpFim.Value, "MM/yyyy")
            Else
                objTempOcorrencia.CODOCOR = "01/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")
                objTempOcorrencia.DESOCOR = UltimoDiaMes(dtpMesAno.Value.Month, dtpMesAno.Value.Year) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")
            End If

            objTempOcorrencia.NM_USUARIO = sCriterioRota & sCriterioOcorrencia

            objTempOcorrencias = repTempOcorrencia.Select_4(objTempOcorrencia)

            If objTempOcorrencias.Count <> 0 Then

                'Barra de progresso
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, CInt(objTempOcorrencias.Count))

                For Each objItem As ENTIDADE.entidadeTempOcorrencias In objTempOcorrencias

                    ' Null fields are normalised before insertion: the month/year becomes 0, text
                    ' becomes "", and a missing code becomes "00".
                    intMesAno = CInt(IIf(IsDBNull(objItem.MESANO_REF) = True, 0, objItem.MESANO_REF))
                    strZona = Trim(IIf(IsDBNull(objItem.ZONA) = True, "", objItem.ZONA))
                    strLivro = Trim(IIf(IsDBNull(objItem.LIVRO) = True, "", objItem.LIVRO))
                    strConta = Trim(IIf(IsDBNull(objItem.CONTA) = True, "", objItem.CONTA))
                    strRota = Trim(IIf(IsDBNull(objItem.ROTA) = True, "", objItem.ROTA))
                    strNome = Trim(IIf(IsDBNull(objItem.NOME) = True, "", objItem.NOME))
                    strCodocor = Trim(IIf(IsDBNull(objItem.CODOCOR) = True, "00", objItem.CODOCOR))
                    strDesocor = Trim(IIf(IsDBNull(objItem.DESOCOR) = True, "", objItem.DESOCOR))

                    ' The same entity is reused as the insert record, so the login is restored
                    ' here over the filter text set for the query.
                    objTempOcorrencia.NM_USUARIO = vUsuario.LOGIN

                    objTempOcorrencia.MESANO_REF = intMesAno
                    objTempOcorrencia.ZONA = strZona
                    objTempOcorrencia.LIVRO = strLivro
                    objTempOcorrencia.CONTA = strConta
                    objTempOcorrencia.ROTA = strRota
                    objTempOcorrencia.NOME = strNome
                    objTempOcorrencia.CODOCOR = strCodocor
                    objTempOcorrencia.DESOCOR = strDesocor
                    If Not lInsert(objTempOcorrencia) Then
                        ' A failed insert aborts the loop. The rows already inserted stay in the
                        ' temporary table and the outer handler shows the generic error.
                        Throw New Exception("Falha ao gravar ocorrência temporária.")
                    End If

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " ocorrências")

                Next

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the repository insert, turning any exception into False so the caller decides how to
    ''' react.
    ''' </summary>
    Private Function lInsert(ByRef objTempOcorrencias As ENTIDADE.entidadeTempOcorrencias) As Boolean
        Dim tmpTempOcorrencias As New BLL.Repositorio.repositorioTempOcorrencias

        Try
            tmpTempOcorrencias.Insert(objTempOcorrencias)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Wraps the repository delete. Failures return False, and neither caller here checks the
    ''' result.
    ''' </summary>
    Private Function lDelete(ByRef objTempOcorrencias As ENTIDADE.entidadeTempOcorrencias) As Boolean
        Dim tmpTempOcorrencias As New BLL.Repositorio.repositorioTempOcorrencias

        Try
            tmpTempOcorrencias.Delete(objTempOcorrencias)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
