' Exports DMR data for a chosen reference month as CSV or XML into a folder the user picks, in
' either a monthly or an annual layout. The two radio buttons switch the date picker between
' month/year and year-only. In annual mode, four quarter checkboxes act as a single choice and
' move the picker to March, June, September or December. Both export buttons share one handler,
' which records the button pressed, starts the background worker and pumps messages until it
' stops. GeraArquivo counts the month's invoices and dispatches to a generator. It reports the
' outcome through the boolean flags and the shared exception field rather than by showing
' messages.
Imports MetroFramework

Partial Friend Class frmEmissaoTseeDmr_v2
    Inherits System.Windows.Forms.Form

    Public WithEvents btnExportarXML As Button
    Public WithEvents dtpMesAno As DateTimePicker
    Public WithEvents chkDez As CheckBox
    Public WithEvents rdbMensal As RadioButton
    Public WithEvents chkSet As CheckBox
    Public WithEvents rdbAnual As RadioButton
    Public WithEvents chkJun As CheckBox
    Public WithEvents chkMar As CheckBox
    Public WithEvents cmdArquivo As Button
    Public WithEvents txtArquivo As TextBox
    Public WithEvents btnExportarExcel As Button
    Public WithEvents lblQtdSemCodFam As Label
    Public WithEvents ProgressBar As ProgressBar
    Private WithEvents dgvConsumidores As DataGridView

    ''' <summary>
    ''' GeraArquivo clears all four flags at the start of each run. It then sets them as it goes, so
    ''' they describe only the latest export attempt.
    ''' </summary>
    Private boolean_tem_dados As Boolean = False
    Private boolean_gerou_arquivo As Boolean = False
    Private boolean_erro_geracao_arquivo As Boolean = False
    Private boolean_uc_sem_codigo_beneficio As Boolean = False

    Private objBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Private repBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
    Private bCarregouform As Boolean = False

    ''' <summary>
    ''' Load fills this list in the order Mar, Jun, Set, Dez. Until then it is empty, so the
    ''' checkbox handlers loop over nothing.
    ''' </summary>
    Private CheckBoxList As New List(Of CheckBox)

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fires for both radios, on checking and on unchecking. The rdbAnual branch enables the
    ''' quarter boxes when annual mode turns on and disables them when it turns off. The else branch
    ''' runs for any rdbMensal event, whatever its Checked state.
    ''' </summary>
    Private Sub rdb_CheckedChanged(sender As Object, e As EventArgs) Handles rdbAnual.CheckedChanged, rdbMensal.CheckedChanged
        If sender Is rdbAnual Then
            Me.chkMar.Enabled = sender.Checked
            Me.chkJun.Enabled = sender.Checked
            Me.chkSet.Enabled = sender.Checked
            Me.chkDez.Enabled = sender.Checked
            dtpMesAno.CustomFormat = "yyyy"
        Else
            dtpMesAno.CustomFormat = "MM/yyyy"
            dtpMesAno.Value = New Date(Date.Now.Year, Date.Now.Month, 1)
        End If
        ' On entering annual mode, the first checked box in list order moves the picker month. If
        ' none is checked, the picker keeps its month.
        If sender Is rdbAnual AndAlso sender.Checked Then
            For Each chk As CheckBox In CheckBoxList
                If chk.Checked Then
                    Atualiza_DTP_Anual(chk)
                    Exit For
                End If
            Next
        End If
        ' The grid is cleared so results from the previous period are not shown under the new one.
        ' The label then reads 0.
        dgvConsumidores.DataSource = Nothing
        lblQtdSemCodFam.Text = dgvConsumidores.Rows.Count
    End Sub

    ''' <summary>
    ''' Makes the four boxes mutually exclusive. Unchecking the others raises this event again with
    ''' Checked false, which does nothing, so there is no recursion. Unchecking the only checked box
    ''' leaves none selected.
    ''' </summary>
    Private Sub chkAnuais_CheckedChanged(sender As Object, e As EventArgs) Handles chkMar.CheckedChanged, chkJun.CheckedChanged, chkSet.CheckedChanged, chkDez.CheckedChanged
        If sender.Checked Then
            'Se um dos checkBox for marcado então todos os outros serao desmarcados
            For Each chk As CheckBox In CheckBoxList
                If chk.Name <> sender.Name Then
                    chk.Checked = False
                Else
                    ' The picker moves only in annual mode. In monthly mode the boxes are disabled
                    ' by rdb_CheckedChanged.
                    If rdbAnual.Checked Then
                        Atualiza_DTP_Anual(chk)
                        dgvConsumidores.DataSource = Nothing
                        lblQtdSemCodFam.Text = dgvConsumidores.Rows.Count
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Keeps the picker's year and sets day 1 of the quarter's last month. For example, a picker in
    ''' month 7 of year Y with chkSet becomes day 1 of month 9 of Y.
    ''' </summary>
    Private Sub Atualiza_DTP_Anual(chk As CheckBox)
        If chk Is chkMar Then
            Me.dtpMesAno.Value = New Date(dtpMesAno.Value.Year, 3, 1)
        End If

        If chk Is chkJun Then
            Me.dtpMesAno.Value = New Date(dtpMesAno.Value.Year, 6, 1)
        End If

        If chk Is chkSet Then
            Me.dtpMesAno.Value = New Date(dtpMesAno.Value.Year, 9, 1)
        End If

        If chk Is chkDez Then
            Me.dtpMesAno.Value = New Date(dtpMesAno.Value.Year, 12, 1)
        End If

    End Sub

    Private Sub cmdArquivo_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdArquivo.Click
        Try
            ' The dialog result is ignored. After a cancel, SelectedPath still holds the previous
            ' value, and that value is copied back into the text box.
            Me.fbdTsee.ShowDialog()
            Me.txtArquivo.Text = Me.fbdTsee.SelectedPath
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Esc closes the form and Enter goes to TabEnter. KeyChar is then rebuilt from KeyAscii, and a
    ''' value of 0 marks the key as handled.
    ''' </summary>
    Private Sub frmEmissaoTseeDmr_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 27 Then ' Esc
            Me.Close()
        ElseIf KeyAscii = 13 Then ' Enter
            Call TabEnter(KeyAscii, eventArgs)
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True

    End Sub

    Private Sub frmEmissaoTseeDmr_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try

            CheckBoxList.Add(Me.chkMar)
            CheckBoxList.Add(Me.chkJun)
            CheckBoxList.Add(Me.chkSet)
            CheckBoxList.Add(Me.chkDez)
            ' Normalises the picker to day 1 so that later month arithmetic starts from the first
            ' of the month.
            Me.dtpMesAno.Value = New Date(Me.dtpMesAno.Value.Year, Me.dtpMesAno.Value.Month, 1)

            btnExportarExcel.Enabled = True
            btnExportarXML.Enabled = True
            bCarregouform = True

            dgvConsumidores.Hide()
            tlpUltimaLinha.Hide()
            ' The form starts collapsed to its minimum size. Its location is saved so the export
            ' handler can put it back there.
            MyBase.Size = MyBase.MinimumSize
            start_Location = MyBase.Location
            chkConsumidor0.Visible = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmEmissaoTseeDmr_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets idteBase to the last day of the selected month. In annual mode it always uses December
    ''' of the picker's year. The text is built day first as day/MM/yyyy and parsed by CDate, so it
    ''' depends on the current culture reading the day first.
    ''' </summary>
    Private Sub dtpMesAno_ValueChanged(sender As Object, e As EventArgs) Handles dtpMesAno.ValueChanged
        Try
            If rdbAnual.Checked Then
                idteBase = CDate("01/12/" & Me.dtpMesAno.Value.ToString("yyyy"))
                idteBase = CDate(UltimoDiaMes(Month(idteBase), Year(idteBase)) & "/" & idteBase.ToString("MM/yyyy"))
            Else
                idteBase = CDate(UltimoDiaMes(Month(Me.dtpMesAno.Value), Year(Me.dtpMesAno.Value)) & "/" & Me.dtpMesAno.Value.ToString("MM/yyyy"))
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "dtpMesAno_ValueChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the folder, date and export controls together.
    ''' </summary>
    Private Sub LigDes(ablnModo As Boolean)
        Try
            Me.cmdArquivo.Enabled = ablnModo
            Me.dtpMesAno.Enabled = ablnModo
            Me.txtArquivo.Enabled = ablnModo
            Me.btnExportarExcel.Enabled = ablnModo
            Me.btnExportarXML.Enabled = ablnModo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both export buttons. It first resets the grid, the label and the form's size and
    ''' position, and it refuses to continue without a folder.
    ''' </summary>
    Private Sub btnExportarXML_Click(sender As Object, e As EventArgs) Handles btnExportarXML.Click, btnExportarExcel.Click
        '============================================================================================================
        dgvConsumidores.DataSource = Nothing
        dgvConsumidores.Hide()
        tlpUltimaLinha.Hide()
        MyBase.Size = MyBase.MinimumSize
        MyBase.Location = start_Location
        lblQtdSemCodFam.Text = "0"
        ' ==============================================================================================================
        If Me.txtArquivo.Text = "" Then
            MessageBox.Show("Antes de exportar os arquivos do DMR, é necessário selecionar uma pasta!", "Informativo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Kept so that GeraArquivo can choose between the CSV and XML generators.
        botaonPressionado = sender
        Try
            '==========================================================================================================
            ProgressBar.Style = ProgressBarStyle.Marquee
            ProgressBar.MarqueeAnimationSpeed = 5
            bgGeraArquivo.RunWorkerAsync()
        Finally
            ' Pumps UI messages until the worker stops, so the handler returns only after
            ' generation ends. Because this sits in Finally, it also waits if RunWorkerAsync
            ' throws because the worker is already busy.
            While bgGeraArquivo.IsBusy
                Application.DoEvents()
            End While
        End Try
    End Sub

    Private Sub GeraArquivo()
        Try
            Dim strSQL As String = ""
            Dim dtReader As DataTable

            ' Works out the current and previous reference months. For a picker in month 1 of year
            ' Y, the previous month is month 12 of Y−1, which has 31 days.
            Dim intUltimoDia_Referencia_Atual As Integer = DateTime.DaysInMonth(Me.dtpMesAno.Value.Year, Me.dtpMesAno.Value.Month)
            Dim anoRef As Object = Me.dtpMesAno.Value.ToString("yyyy")
            Dim mesRef As Object = Me.dtpMesAno.Value.ToString("MM")
            ReferenciaAnterior = Me.dtpMesAno.Value.AddMonths(-1)
            Dim intUltimoDia_Referencia_Anterior As Integer = DateTime.DaysInMonth(ReferenciaAnterior.Year, ReferenciaAnterior.Month)
            Dim anoRefAnterior As Object = ReferenciaAnterior.ToString("yyyy")
            Dim mesRefAnterior As Object = ReferenciaAnterior.ToString("MM")

            boolean_tem_dados = False
            boolean_gerou_arquivo = False
            boolean_erro_geracao_arquivo = False
            boolean_uc_sem_codigo_beneficio = False

            '------------------------------------------------------------------------------------
            UltimoDiaDoMesCorrente = New Date(anoRef, mesRef, intUltimoDia_Referencia_Atual).ToString("yyyy-MM-dd")
            '------------------------------------------------------------------------------------
            UltimoDiaDoMesAnterior = New Date(anoRefAnterior, mesRefAnterior, intUltimoDia_Referencia_Anterior).ToString("yyyy-MM-dd")

            ' Builds a folder name of the form \code_sigla_MM_yyyy_DMR from configuration values.
            ' It is appended to the chosen path and the folder is created if missing.
            nome_pasta = ("\" & GetConfig("aneel.codigo_distribuidora", Nothing, Nothing, "") & "_" & GetConfig("aneel.sigla_distribuidora", Nothing, Nothing, "") & "_" & mesRef & "_" & anoRef & "_DMR")

            If System.IO.Directory.Exists(Me.txtArquivo.Text & nome_pasta) = False Then
                'CREATES DIRECTORY IF IS NOT EXISTS
                System.IO.Directory.CreateDirectory(Me.txtArquivo.Text & nome_pasta)
            End If

            ' Counts invoices whose anomes_fat equals the picker's yyyyMM. For example, month 3 of
            ' year Y gives Y followed by 03.
            strSQL = "SELECT COUNT(`numnf`) AS `qtd` FROM `nf` WHERE `anomes_fat` = '" & Me.dtpMesAno.Value.ToString("yyyyMM") & "';"

            objBancoDados.QUERY_NAME = strSQL
            dtReader = repBancoDados.Consultar2(objBancoDados)

            ' When the count is zero, the method exits with boolean_tem_dados and
            ' boolean_gerou_arquivo both false and generates nothing.
            If CInt(dtReader.Rows(0).Item("qtd").ToString) > 0 Then

                boolean_tem_dados = True '(tem dado na nota.)

                ' Annual mode always calls the annual generators. In monthly mode, chkMensalAnual
                ' switches to the annual generator for the same file type.
                If rdbAnual.Checked Then
                    'chamar arquivo anual
                    If botaonPressionado Is btnExportarExcel Then
                        Gera_Arquivo_CSV_DMR_Anual()
                    Else
                        Gera_Arquivo_XML_DMR_Anual()
                    End If

                Else

                    If botaonPressionado Is btnExportarExcel Then
                        If chkMensalAnual.Checked Then 'arquivo anual
                            Gera_Arquivo_CSV_DMR_Anual()
                        Else
                            Gera_Arquivo_CSV_DMR_Mensal()
                        End If
                    Else
                        If chkMensalAnual.Checked Then
                            Gera_Arquivo_XML_DMR_Anual()
                        Else
                            Gera_Arquivo_XML_DMR_Mensal()
                        End If
                    End If

                End If
            Else
                Exit Sub
            End If


            ' Success is flagged only when the grid has no rows and no unit was flagged as lacking
            ' a benefit code.
            If dgvConsumidores.Rows.Count = 0 And Not boolean_uc_sem_codigo_beneficio Then
                boolean_gerou_arquivo = True
            End If

        Catch ex As Exception

            ' Errors are not displayed here. They are recorded in the flag and in the exception
            ' field for the caller to report.
            boolean_erro_geracao_arquivo = True
            exception = ex

        End Try
    End Sub

End Class
