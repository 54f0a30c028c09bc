' Code-behind for a closing-report form that picks a month range, a year, a route range and filter
' options, then chooses the export file path. The Load handler reads settings through GetConfig,
' writes back defaults through SetConfig, fills the combos and lists, and sets the shared fields:
' istrTabNf (NF or NFTRANSICAO), istrTabTemp/istrTabTempItens (temporary export table names) and
' istrSocios. The paired start/end month and route combos each push the other so that start never
' sorts after end. Each handler catches its own exceptions and shows Err.Description with the
' routine name, so no error leaves a handler.
Imports System.Data.OleDb
Imports dalmera.BLL
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    '---------------------------------------------------------
    '---------------------------------------------------------
    Private Sub frmRelEFechamento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Load resets the totalized and annual flags, so every opening starts from the
        ' non-totalized, non-annual mode.
        Try
            Me.iblnTotalizado = False
            Me.iblnAnual = False

            Me.istrMesAnoFat = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            istrTabNf = "NF"

            Dim ldtmData As Date
            Dim lintTamComboMes As Short
            Dim lintAuxMesAno As Short
            Dim lstrAccMX As String

            ' Today's date sets the default month and year. The month is padded to two digits, for
            ' example 3 becomes "03", to match the combo items exactly.
            ldtmData = Date.Now
            '------------------------------------------------------------------------------------------------------------
            Dim lstrMesReferencia As String
            lstrMesReferencia = VB6.Format(DateAndTime.Month(ldtmData), "00")
            Me.txtAno.Text = CStr(DateAndTime.Year(ldtmData))
            'Set cbmMesIni
            With cmbMesIni
                '-----------------------------------------------
                lintTamComboMes = .Items.Count
                ' The search stops early by assigning Items.Count to the loop counter. The end
                ' combo then copies the start index, which assumes both combos list the same
                ' months in the same order.
                For lintAuxMesAno = 0 To lintTamComboMes
                    If VB6.GetItemString(cmbMesIni, lintAuxMesAno) = lstrMesReferencia Then
                        .SelectedIndex = lintAuxMesAno
                        lintAuxMesAno = .Items.Count
                    End If
                Next
                'Set cbmMesFim
                cmbMesFim.SelectedIndex = .SelectedIndex
                '-----------------------------------------------
            End With
            '------------------------------------------------------------------------------------------------------------
            'parametro da possibilidade da empresa ter ou não sistema de socios
            Me.istrSocios = Trim(GetConfig("possue.sistema.socios", Nothing, Nothing, ""))
            ' "-1" and an empty string both mean the setting is absent. Both take the same
            ' default: "1" for two specific company abbreviations, "0" for every other company.
            ' The default is saved with SetConfig, so the next load finds a real value.
            If Me.istrSocios = "-1" Then
                If (gstrEmpresa_Sigla = "PELTANIX" Or gstrEmpresa_Sigla = "SELRITRA") Then
                    Me.istrSocios = "1"
                Else
                    Me.istrSocios = "0"
                End If
                SetConfig("possue.sistema.socios", "String", Me.istrSocios, Me.istrSocios, "Possuem sistema de sócios. 0 = Não, 1 = Sim.", 0)
            ElseIf Len(Me.istrSocios) = 0 Then
                If (gstrEmpresa_Sigla = "PELTANIX" Or gstrEmpresa_Sigla = "SELRITRA") Then
                    Me.istrSocios = "1"
                Else
                    Me.istrSocios = "0"
                End If
                SetConfig("possue.sistema.socios", "String", Me.istrSocios, Me.istrSocios, "Possuem sistema de sócios. 0 = Não, 1 = Sim.", 0)
            End If
            '------------------------------------------------------------------------------------------------------------
            'Incluir parâmetro para nomeclatura correta do nome da tabela temporária de exportação
            '-------------- 
            'yyyymmddHHMMSS 
            Me.istrTabTemp = "temp_estatis_" & VB6.Format(Date.Now, "yyyymmddHHMMSS")
            ' The items table name is derived from istrTabTemp, so the two names share the same
            ' timestamp suffix.
            Me.istrTabTempItens = Me.istrTabTemp & "_itens"
            '------------------------------------------------------------------------------------------------------------
            istrTabNf = IIf(chkTrans.CheckState = CheckState.Checked, "NFTRANSICAO", "NF")
            '------------------------------------------------------------------------------------------------------------
            lintAuxMesAno = 0
            ' The residential division setting fills MSFGridRes through PegarFaixaRes. Empty and
            ' "-1" are treated as unset and skip the call. The length check means any non-empty
            ' value triggers the call.
            lstrAccMX = ""
            lstrAccMX = GetConfig("divisao.residencial", Nothing, Nothing, "")
            If lstrAccMX <> "" And lstrAccMX <> "-1" Then lintAuxMesAno = CShort(Len(lstrAccMX))
            If lintAuxMesAno <> 0 Then Call PegarFaixaRes(lstrAccMX, MSFGridRes)

            lintAuxMesAno = 0
            lstrAccMX = ""
            ' The same pattern applies the low-income division setting, but to MSFGridTarifa.
            lstrAccMX = GetConfig("divisao.baixa.renda", Nothing, Nothing, "")
            If lstrAccMX <> "" And lstrAccMX <> "-1" Then lintAuxMesAno = CShort(Len(lstrAccMX))
            If lintAuxMesAno <> 0 Then Call PegarFaixaRes(lstrAccMX, MSFGridTarifa)

            'Escolhe o "Todos" do modelo
            Me.cmbModelo.SelectedIndex = 0
            Me.cmbSocios.SelectedIndex = 0

            Me.cmbTipo.SelectedIndex = 0
            '------------------------------------------------------------------------------------------------------------
            If Me.istrSocios = "0" Then Me.cmbSocios.Enabled = False
            '------------------------------------------------------------------------------------------------------------
            Call PreencheCombobox()
            '-----------------------------------------------
            ' Traz as Datas para Seleção
            '-----------------------------------------------
            Call PreencherListView()
            '-----------------------------------------------
            ' Seta a Rota
            '-----------------------------------------------
            If Me.cmbRotaIni.Items.Count > 0 Then Me.cmbRotaIni.SelectedIndex = 0
            ' The route range starts as the full span: the first item for start and the last item
            ' for end. With no routes, the end index becomes -1 (no selection), so the text
            ' handlers find an empty string and do nothing.
            If Me.cmbRotaFim.Items.Count > 0 Then
                Me.cmbRotaFim.SelectedIndex = Me.cmbRotaFim.Items.Count - 1
            Else
                Me.cmbRotaFim.SelectedIndex = -1
            End If
            '-----------------------------------------------

        Catch excecao As Exception
            ' Err.Description is read here, not excecao.Message. The caught exception object
            ' itself is not used in the message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRelEFechamento_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub lsvDtLeit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lsvDtLeit.Click
        ' The handler only sets up error display. A click on the reading-date list changes no
        ' state here.
        Try

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lsvDtLeit_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub lvsCidades_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvsCidades.Click
        ' As with the date list, a click on the city list changes no state here.
        Try

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvsCidades_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub chkOficial_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOficial.CheckStateChanged
        ' Checking the box only shows a notice. The check state is read elsewhere, not stored by
        ' this handler.
        Try
            If Me.chkOficial.CheckState = CheckState.Checked Then MessageBox.Show("Nenhuma fatura referente ao mês poderá mais ser recalculada.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkOficial_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub chkTrans_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTrans.CheckStateChanged
        Try
            ' Keeps istrTabNf in step with the checkbox, using the same rule as Load, so later
            ' queries read the transition table while the box is checked.
            istrTabNf = IIf(chkTrans.CheckState = CheckState.Checked, "NFTRANSICAO", "NF")
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chkTrans_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbMesFim_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbMesFim.TextChanged
        Try

            ' Runs when the end month changes. Month items are compared as text, which orders
            ' correctly only because they are zero-padded, so "09" < "10". Example: start "05" and
            ' end changed to "03" gives "05" > "03", so start jumps to the end's index and both
            ' show "03".
            With cmbMesFim
                If VB6.GetItemString(cmbMesFim, .SelectedIndex) <> "" Then
                    If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) <> "" Then
                        If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) > VB6.GetItemString(cmbMesFim, .SelectedIndex) Then
                            ' Setting the start index fires the start handlers. They stop at once
                            ' because the two values are now equal, so the handlers do not keep
                            ' calling each other.
                            cmbMesIni.SelectedIndex = .SelectedIndex
                        End If
                    End If
                End If
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesFim_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbMesFim_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMesFim.SelectedIndexChanged
        Try
            ' Delegates to the TextChanged logic, so changing the selection enforces the same
            ' start/end ordering as a text change.
            cmbMesFim_TextChanged(cmbMesFim, New System.EventArgs())
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesFim_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbMesIni_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbMesIni.TextChanged
        Try
            ' Mirror of the end-month rule: if the end sorts before the new start, the end moves
            ' up to the start's index. Example: end "02", start changed to "06", so the end
            ' becomes "06".
            With cmbMesIni
                If VB6.GetItemString(cmbMesIni, .SelectedIndex) <> "" Then
                    If VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) <> "" Then
                        If VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) < VB6.GetItemString(cmbMesIni, .SelectedIndex) Then
                            cmbMesFim.SelectedIndex = .SelectedIndex
                        End If
                    End If
                End If
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesIni_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbMesIni_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMesIni.SelectedIndexChanged
        Try
            ' Reuses the TextChanged rule, as for the end month.
            cmbMesIni_TextChanged(cmbMesIni, New System.EventArgs())
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbMesIni_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbRotaFim_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbRotaFim.TextChanged
        Try
            ' The route range follows the same text-order rule as the months. Route codes are
            ' compared as strings, so "10" sorts before "9" unless the items share a fixed width.
            With cmbRotaFim
                If VB6.GetItemString(cmbRotaFim, .SelectedIndex) <> "" Then
                    If VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex) <> "" Then
                        If VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex) > VB6.GetItemString(cmbRotaFim, .SelectedIndex) Then
                            cmbRotaIni.SelectedIndex = .SelectedIndex
                        End If
                    End If
                End If
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaFim_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbRotaFim_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRotaFim.SelectedIndexChanged
        Try
            ' Delegates to the route TextChanged rule.
            cmbRotaFim_TextChanged(cmbRotaFim, New System.EventArgs())
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaFim_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbRotaIni_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbRotaIni.TextChanged
        Try
            ' If the end route sorts below the new start route, the end route is set to the start
            ' route's index. This relies on both route combos holding the same list.
            With cmbRotaIni
                If VB6.GetItemString(cmbRotaIni, .SelectedIndex) <> "" Then
                    If VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex) <> "" Then
                        If VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex) < VB6.GetItemString(cmbRotaIni, .SelectedIndex) Then
                            cmbRotaFim.SelectedIndex = .SelectedIndex
                        End If
                    End If
                End If
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaIni_TextChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmbRotaIni_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRotaIni.SelectedIndexChanged
        Try
            ' Delegates to the start-route TextChanged rule.
            cmbRotaIni_TextChanged(cmbRotaIni, New System.EventArgs())
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmbRotaIni_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub txtAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAno.Enter
        Try
            ' Selecting the whole text on focus means the first key typed replaces the year
            ' instead of being added to it.
            With txtAno
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtAno_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub txtAno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAno.KeyPress
        ' Key filter for the year box. Enter goes to TabEnter, and backspace (8) passes through.
        ' Any other key outside ASCII 48–57, the digits 0–9, is zeroed and marked Handled, so the
        ' character never reaches the box. Example: "a" (97) is rejected and "7" (55) is kept.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Enter Then
                TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            ' The possibly changed code is written back to KeyChar before Handled is decided.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtAno_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmdPasta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPasta.Click
        Try
            ' There are three path modes. The spreadsheet mode and the miscellaneous-export mode
            ' ask only for a folder and append a .XLS name. The default mode uses a CSV file
            ' dialog.
            If Me.chkPlanilha.Checked = True Then
                Try
                    ' NomeArquivo runs before the folder dialog. The file name is then read from
                    ' istrNmArq. Cancelling the dialog leaves txtArq unchanged.
                    Call NomeArquivo()
                    If Me.fbdTsee.ShowDialog() <> DialogResult.OK Then Exit Sub
                    Dim Pasta As String = fbdTsee.SelectedPath & "\"
                    Me.txtArq.Text = Pasta & istrNmArq & ".XLS"
                Catch excecao As Exception
                    MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

            ElseIf Me.chk_exportacaoDiversos.Checked = True Then
                Try
                    ' Same flow as the spreadsheet branch, but the name comes from
                    ' istrNmArqExportacao.
                    Call NomeArquivo()
                    If Me.fbdTsee.ShowDialog() <> DialogResult.OK Then Exit Sub
                    Dim Pasta As String = fbdTsee.SelectedPath & "\"
                    Me.txtArq.Text = Pasta & istrNmArqExportacao & ".XLS"
                Catch excecao As Exception
                    MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Else
                ' The CSV name is "RelFec_" followed by the year, the start month, "_" and the end
                ' month, with any "/" removed. For example, months "03" and "05" give the year
                ' digits followed by "03_05".
                Dim lstrNomeArq As String = "RelFec_" & Replace(Me.txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) & "_" & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex), "/", "")

                Dim lstrPath As String

                With dialArqOpen
                    .DefaultExt = "CSV"
                    .Filter = .DefaultExt & "(*." & .DefaultExt & ")|*." & .DefaultExt
                    If InStr(txtArq.Text, "\") > 0 Then
                        ' Reversing the path, cutting from the first "\" and reversing back keeps
                        ' only the folder with its trailing backslash. For example, "C:\a\b.csv"
                        ' becomes "C:\a\". That folder becomes the dialog's starting location with
                        ' the generated name.
                        .FileName = StrReverse(Mid(StrReverse(txtArq.Text), InStr(StrReverse(txtArq.Text), "\"))) & lstrNomeArq & "." & .DefaultExt
                    Else
                        .FileName = My.Application.Info.DirectoryPath & "\" & lstrNomeArq & "." & .DefaultExt
                    End If
                    .Title = "Arquivo de exportação dos dados de faturamento"
                    ' The result of ShowDialog is not checked. Only the folder of the returned
                    ' FileName is kept, and it is joined again with the generated name, so a name
                    ' the user types in the dialog is replaced.
                    .ShowDialog()
                    lstrPath = StrReverse(.FileName)
                    txtArq.Text = StrReverse(Mid(lstrPath, InStr(lstrPath, "\"))) & lstrNomeArq & "." & .DefaultExt
                End With
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPasta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Try
            ' Closing goes through lClose, and the Escape key in the form's key handler reuses
            ' this same path.
            Call lClose()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmdImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImprimir.Click
        Try
            ' Printing is handed entirely to lPrint. No range or option is checked here first.
            Call lPrint()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmdExporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExporta.Click
        Try
            ' Only when an output path exists, and only if the temporary table name is still
            ' empty, a new timestamped name is generated. It is built the same way as in Load, so
            ' the two names have the same format.
            If Me.txtArq.Text <> "" Then
                If Me.istrTabTemp = "" Then
                    '-------------- 
                    'yyyymmddHHMMSS 
                    Me.istrTabTemp = "temp_estatis_" & VB6.Format(Date.Now, "yyyymmddHHMMSS")
                    '--------------
                End If
            End If

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub cmdCarregaLeitura_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCarregaLeitura.Click
        Try
            Dim lstrTab As String

            ' Preview mode overrides transition mode: with both boxes checked the reading dates
            ' come from NF. Transition alone uses NFTRANSICAO, and every other case uses NF. The
            ' table is passed directly, without changing istrTabNf.
            If Me.chkTrans.CheckState = CheckState.Checked And Me.chkPreviaFat.CheckState = CheckState.Checked Then
                lstrTab = "NF"
            ElseIf Me.chkTrans.CheckState = CheckState.Checked Then
                lstrTab = "NFTRANSICAO"
            Else
                lstrTab = "NF"
            End If

            PreencherListViewDataLeitura(Me.lsvDtLeit, lstrTab)
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCarregaLeitura_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------
    Private Sub FrmRelEFechamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Form-level keys: Escape closes through the Close button's handler, and Enter is passed
        ' to TabEnter. Other keys pass through unchanged.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
                TabEnter(KeyAscii, eventArgs)
            End If
            ' KeyChar is written back, and a code of 0 marks the key handled, following the same
            ' pattern as the year filter.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelEFechamento_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '---------------------------------------------------------

End Class
