' Event handlers for a Windows Forms billing screen. They run the normal invoice calculation under
' a named lock, check the presentation and due dates, load the route range for group B accounts,
' and filter or pad what is typed into account and invoice-number boxes. The heavy work goes to a
' new classAPIAnalizeProcessamentoFaturas in each handler, which gets this form through its
' frmVerifContaGBNovo property before any call. Form-level fields such as istrTabela,
' istrMesAnoFat and idblPercentual carry state between handlers. LigDesBotoes and LigDesCampo
' disable controls before a long synchronous run and re-enable them afterwards, and
' Application.DoEvents lets the screen repaint in between.
Imports MetroFramework.Controls
Imports System.Data.SqlClient

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.Domain.Enumeracao
Imports System.Runtime.CompilerServices
Imports dalmera.Util
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one run at a time is allowed, through the lock named "PROCESSAMENTO_FATURAS". If
    ''' Bloquear returns False, the handler warns and exits before changing any control. The lock
    ''' object is disposed when the Using block ends, whether normally or through an exception.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btn_Faturamento_Normal_Processar.Click
        Dim Retorno2 As Boolean
        Dim ObjFatCalc As New classAPIAnalizeProcessamentoFaturas
        Try
            Using lRN As New dalmera.BLL.RegraNegocio.regraNegocioLock
                If lRN.Bloquear("PROCESSAMENTO_FATURAS") = False Then
                    MessageBox.Show("Já existe um processamento de faturas em andamento.", "Processamento", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                ' The calculator must hold this form before CalcularFaturaNormal is called, and
                ' each handler sets it on its own fresh instance.
                ObjFatCalc.frmVerifContaGBNovo = Me
                Cursor = Cursors.WaitCursor
                ' The form-level billing type is reset to 0 before the run starts.
                iintTipoFaturamento = 0
                ' Every button and both field groups are disabled so no second action can start
                ' mid-run. abBuscar and abAvisos take their False defaults, and the DoEvents
                ' inside LigDesBotoes paints the disabled state first.
                LigDesBotoes(False, False, False, False, False, False)
                LigDesCampo(False, False)
                lsb_Faturamento_Normal_Avisos.Items.Clear()       ''''Limpa Avisos
                SetAvisos("Iniciando o Processamento Financeiro... ")
                ''''''''''''Roda a Fatura Normal ''''''''''''''''''''''''''
                Retorno2 = ObjFatCalc.CalcularFaturaNormal("FORM", istrMesAnoFat, istrTabela, idblPercentual, False, "", "", IIf(rbt_Faturamento_Normal_Individual.Checked, True, False), "", "", "", False, "", False)
                ' The result only picks the message shown, because both outcomes restore the same
                ' control state below.
                If Retorno2 Then
                    MessageBox.Show("Fatura normal calculada com sucesso.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Ocorreu um erro ao realizar o calculo da fatura normal.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                ' After a run, only Fechar, Buscar and Imprimir Avisos are enabled. The route
                ' combos are enabled again and the date pickers stay disabled.
                LigDesBotoes(False, False, False, False, True, True, True)
                LigDesCampo(True, False)
                Cursor = Cursors.Default
                btn_Faturamento_Normal_Fechar.Focus()
            End Using
        Catch ex As Exception
            LigDesBotoes(False, False, False, False, True, True, True)
            LigDesCampo(True, False)
            Cursor = Cursors.Default
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sums `valor` in gd_movimentacao for one account (zona, livro, conta, cons_id, unid_id) with
    ''' codigo 2 in the month of adteFatur, and returns the sum negated. For example, rows of 10.5
    ''' and 4.5 give SUM 15, so the function returns -15.
    ''' </summary>
    Private Function PegaMovimentacaoGD(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Long, ByVal alngUnidId As Long, ByVal adteFatur As DateTime) As Double
        Dim objTotalValor As DataTable
        Dim strSQL As String = ""
        Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados
        Dim dblValor As Double = 0


        '******************************************************************************************************************
        '*                                                                                                               *
        '*                                     pega movimentacao no campo VALOR                                          *  
        '*                                                                                                               *
        '******************************************************************************************************************

        strSQL = strSQL & "SELECT sum(valor) totalvalor"
        ' Each string is escaped before it goes inside a quoted literal: backslashes are doubled
        ' first, then single quotes. For example, O'Neil becomes 'O''Neil'. The numeric ids are
        ' concatenated without quotes.
        strSQL = strSQL & "  FROM `gd_movimentacao` "
        strSQL = strSQL & " WHERE `zona` = '" & Replace(Replace(astrZona, "\", "\\"), "'", "''") & "' "
        strSQL = strSQL & "   AND `livro` = '" & Replace(Replace(astrLivro, "\", "\\"), "'", "''") & "' "
        strSQL = strSQL & "   AND `conta` = '" & Replace(Replace(astrConta, "\", "\\"), "'", "''") & "' "
        strSQL = strSQL & "   AND `cons_id` = " & alngConsId & " "
        strSQL = strSQL & "   AND `unid_id` = " & alngUnidId & " "
        strSQL = strSQL & "   AND `codigo` = 2 "
        ' Only year and month are kept ("yyyyMM"), so every date in the same month matches the
        ' same anomes_fat key.
        strSQL = strSQL & "   AND `anomes_fat` = '" & Format(adteFatur, "yyyyMM") & "' "
        objExecAtualizaBancoDados.QUERY_NAME = strSQL
        objTotalValor = repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

        ' A SUM without GROUP BY returns a single row even when nothing matches, and its value is
        ' then NULL. The IIf maps that NULL to 0, so a month with no movements returns 0.
        If Not objTotalValor.Rows.Count = 0 Then
            For Each objRow_objTotalValor As DataRow In objTotalValor.Rows
                dblValor = IIf(IsDBNull(objRow_objTotalValor("totalvalor")) = True, 0, objRow_objTotalValor("totalvalor")) * -1
            Next
        End If

        Return dblValor

    End Function

    ''' <summary>
    ''' Although both flags are ByRef, they are only read. abRota drives the two route combos and
    ''' abDatas drives the six date pickers.
    ''' </summary>
    Public Sub LigDesCampo(ByRef abRota As Boolean, ByRef abDatas As Boolean)

        cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Enabled = abRota
        cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Enabled = abRota
        dtp_Faturamento_Normal_Data_Leitura_Anterior.Enabled = abDatas
        dtp_Faturamento_Normal_Data_Faturamento.Enabled = abDatas
        dtp_Faturamento_Normal_Data_Apresenta.Enabled = abDatas
        dtp_Faturamento_Normal_Data_Vencimento.Enabled = abDatas
        dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Enabled = abDatas
        dtp_Faturamento_Normal_Data_Proxima_Leitura.Enabled = abDatas

        ' Only the route combos are recoloured. ColorTranslator.FromOle gets one OLE system-colour
        ' value for the enabled state and another for the disabled state.
        If abRota = True Then
            cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
            cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.BackColor = System.Drawing.ColorTranslator.FromOle(&H80000005)
        Else
            cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
            cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.BackColor = System.Drawing.ColorTranslator.FromOle(&H8000000F)
        End If

    End Sub

    ''' <summary>
    ''' Each button is enabled from its matching flag, and Buscar and Imprimir Avisos stay disabled
    ''' when their optional flags are omitted. DoEvents then flushes pending window messages so the
    ''' new state is painted before the caller starts long synchronous work.
    ''' </summary>
    Public Function LigDesBotoes(ByVal abAnalizar As Boolean, _
                                 ByVal abImprimir As Boolean, _
                                 ByVal abTarifa As Boolean, _
                                 ByVal abProcessar As Boolean, _
                                 ByVal abFechar As Boolean, _
                        Optional ByVal abBuscar As Boolean = False, _
                        Optional ByRef abAvisos As Boolean = False)

        btn_Faturamento_Normal_Analizar.Enabled = abAnalizar
        btn_Faturamento_Normal_Imprimir.Enabled = abImprimir
        btn_Faturamento_Normal_Processar.Enabled = abProcessar
        btn_Faturamento_Normal_Fechar.Enabled = abFechar
        btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Enabled = abBuscar
        btn_Faturamento_Normal_Imprimir_Avisos.Enabled = abAvisos

        Application.DoEvents()

    End Function

    ''' <summary>
    ''' Enter (13) is handed to TabEnter together with the event args, and Esc (27) closes the form.
    ''' The key is then written back from KeyAscii, and if it ended as 0 the keystroke is marked
    ''' handled so no control receives it.
    ''' </summary>
    Private Sub FrmVerifContaGBNovo_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            Select Case KeyAscii
                Case 13 'ENTER
                    Call TabEnter(KeyAscii, eventArgs)
                Case 27
                    Me.Close()
            End Select
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Cleanup runs only after istrTabela has been set. It passes that table name to Execute_1,
    ''' drops the two auxiliary tables, and then calls sCriaTabelaAuxiliares. IF EXISTS keeps a drop
    ''' from failing when a table is already gone. This handler uses the form-level entity and
    ''' repository, not locals.
    ''' </summary>
    Private Sub FrmVerifContaGBNovo_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        Dim objeto As New entidadeTempFatB33
        Dim repositorioTempFatB33 As New repositorioTempFatB33

        If Not istrTabela Is Nothing Then
            objeto.TABLE = istrTabela
            repositorioTempFatB33.Execute_1(objeto)

            objExecAtualizaBancoDados.QUERY_NAME = "DROP TABLE IF EXISTS AUX_CONSUMIDORVARIAVEL"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            objExecAtualizaBancoDados.QUERY_NAME = "DROP TABLE IF EXISTS AUX_AVISO_ANALISE"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sCriaTabelaAuxiliares()
        End If

    End Sub

    ''' <summary>
    ''' Nothing happens while the picker is disabled. A presentation date earlier than the billing
    ''' date gives a negative DateDiff (billing on day 10, presentation on day 8 gives -2), which
    ''' triggers a warning and moves focus. The handler does not exit there, so both due dates are
    ''' still recalculated from the presentation date.
    ''' </summary>
    Private Sub dtpApresenta_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles dtp_Faturamento_Normal_Data_Apresenta.Leave
        Dim ObjFatCalc As New classAPIAnalizeProcessamentoFaturas
        ObjFatCalc.frmVerifContaGBNovo = Me
        If dtp_Faturamento_Normal_Data_Apresenta.Enabled = False Then
            Exit Sub
        End If
        If DateDiff(DateInterval.Day, dtp_Faturamento_Normal_Data_Faturamento.Value, dtp_Faturamento_Normal_Data_Apresenta.Value) < 0 Then
            MsgBox("Data do faturamento esta maior que a data da apresentação !", vbExclamation)
            dtp_Faturamento_Normal_Data_Faturamento.Focus()
        End If
        ' Offset 0 gives the normal due date and offset 6 gives the public-authority due date.
        ' Both come from BuscaDtVcto applied to the same presentation date.
        dtp_Faturamento_Normal_Data_Vencimento.Value = ObjFatCalc.BuscaDtVcto(dtp_Faturamento_Normal_Data_Apresenta.Value, 0)
        dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value = ObjFatCalc.BuscaDtVcto(dtp_Faturamento_Normal_Data_Apresenta.Value, 6)
    End Sub

    ''' <summary>
    ''' The minimum allowed value is BuscaDtVcto(presentation, 6). An earlier choice is replaced by
    ''' that minimum and focus returns to the picker, while a later choice is kept.
    ''' </summary>
    Private Sub dtpVectoPP_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Leave
        Dim ObjFatCalc As New classAPIAnalizeProcessamentoFaturas
        ObjFatCalc.frmVerifContaGBNovo = Me
        If dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Enabled = False Then
            Exit Sub
        End If
        Dim dtVctoP As Date = ObjFatCalc.BuscaDtVcto(dtp_Faturamento_Normal_Data_Apresenta.Value, 6)
        If DateDiff(DateInterval.Day, dtVctoP, dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value) < 0 Then
            MsgBox("A data do vencimento público não pode ser menor que 10 dias úteis a partir da data de apresentação! Res. 456/2000 Art. 86 Inciso II", vbExclamation)
            dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value = dtVctoP
            dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Two checks run in order. First, a due date earlier than BuscaDtVcto(presentation, 0) is
    ''' reset to that minimum and the handler exits. Otherwise the gap in days from the previous
    ''' reading to the due date must be between 27 and 33. A gap of 29 passes, while a gap of 36
    ''' warns but keeps the value.
    ''' </summary>
    Private Sub dtpVencto_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles dtp_Faturamento_Normal_Data_Vencimento.Leave
        Dim ObjFatCalc As New classAPIAnalizeProcessamentoFaturas
        ObjFatCalc.frmVerifContaGBNovo = Me
        If dtp_Faturamento_Normal_Data_Vencimento.Enabled = False Then
            Exit Sub
        End If
        Dim dtVcto As Date = ObjFatCalc.BuscaDtVcto(dtp_Faturamento_Normal_Data_Apresenta.Value, 0)
        Dim ntVcto As Short = DateDiff(DateInterval.Day, dtp_Faturamento_Normal_Data_Leitura_Anterior.Value, dtp_Faturamento_Normal_Data_Vencimento.Value)
        If DateDiff(DateInterval.Day, dtVcto, dtp_Faturamento_Normal_Data_Vencimento.Value) < 0 Then
            MsgBox("A data de vencimento normal não pode ser menor que 5 dias úteis a partir da data da apresentação! Res. 456/2000 Art. 86 Inciso I", vbExclamation)
            dtp_Faturamento_Normal_Data_Vencimento.Value = ObjFatCalc.BuscaDtVcto(dtp_Faturamento_Normal_Data_Apresenta.Value, 0)
            dtp_Faturamento_Normal_Data_Vencimento.Focus()
            Exit Sub
        ElseIf ntVcto < 27 Or ntVcto > 33 Then
            MsgBox("Data do vencimento esta com limite de tolerância incorreto" & vbLf & "em relação a data da leitura anterior !", vbExclamation)
            dtp_Faturamento_Normal_Data_Vencimento.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The search runs only when both route combo texts are non-blank after Trim. Otherwise the
    ''' handler enables only Fechar and Buscar, enables the routes but not the dates, and sends
    ''' focus to the start route.
    ''' </summary>
    Private Sub cmdBuscar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar.Click
        Dim ObjFatCalc As New classAPIAnalizeProcessamentoFaturas
        ObjFatCalc.frmVerifContaGBNovo = Me

        If Len(Trim(cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Text)) > 0 And Len(Trim(cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Text)) > 0 Then
            ObjFatCalc.BuscaDados("FORM", False, "", "", False, "", "", "", False, "")
        Else
            LigDesBotoes(False, False, False, False, True, True)
            LigDesCampo(True, False)
            MsgBox("Favor informe as rotas!", vbExclamation)
            cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Focus()
        End If
    End Sub

    ''' <summary>
    ''' An empty string is written to the "processamento.fatura" setting before closing, and Close
    ''' then triggers the FormClosed cleanup.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btn_Faturamento_Normal_Fechar.Click
        Call SetConfig("processamento.fatura", "String", "", "", "Processamento de Faturas", 0)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The message is appended and the last item selected so the list scrolls to the newest entry.
    ''' DoEvents makes it visible during a long calculation.
    ''' </summary>
    Public Function SetAvisos(ByRef astrTexto As String)
        lsb_Faturamento_Normal_Avisos.Items.Add(astrTexto)
        lsb_Faturamento_Normal_Avisos.SelectedIndex = lsb_Faturamento_Normal_Avisos.Items.Count - 1
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' The end combo is searched for the text chosen as start. On a match, the end index is set to
    ''' the start's index, which assumes PreencheRotas filled both lists identically. Setting nI to
    ''' Count ends the loop after the first match.
    ''' </summary>
    Private Sub cmbRotaIni_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.SelectedIndexChanged
        Dim nI As Short
        For nI = 0 To cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Items.Count - 1
            If VB6.GetItemString(cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino, nI) = VB6.GetItemString(cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio, cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.SelectedIndex) Then
                cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.SelectedIndex = cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.SelectedIndex
                nI = cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Items.Count
            End If
        Next
    End Sub

    ''' <summary>
    ''' Loads distinct routes from accounts whose situacao is not N or I, with a non-null rota and a
    ''' grupo starting with B. Only the first four characters are kept and cast to decimal, so
    ''' '0012…' becomes "12" and leading zeros are lost.
    ''' </summary>
    Private Sub PreencheRotas()
        Dim objRota As DataTable
        Dim strSql As String
        Dim strCod As String
        Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

        strSql = "SELECT DISTINCT cast(LEFT(`rota`,4) as decimal) rota "
        strSql = strSql & "  FROM `uc_faturamento` "
        strSql = strSql & " WHERE `situacao` NOT IN('N','I') "   'Conta Ativa
        strSql = strSql & "   AND `rota` IS NOT NULL "
        strSql = strSql & "   AND left(`grupo`,1) = 'B' " 'Conta Grupo  B
        strSql = strSql & "ORDER BY `rota` ASC "
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        objRota = repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

        ' Both combos are cleared and refilled only when the query returns rows. An empty result
        ' leaves whatever items were already there.
        If Not objRota.Rows.Count = 0 Then
            Call cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Items.Clear()
            Call cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Items.Clear()
            For Each objRow_objRota As DataRow In objRota.Rows
                strCod = Trim(IIf(IsDBNull(objRow_objRota("rota")) = True, "", objRow_objRota("rota")))
                If Not strCod = "" Then
                    cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Items.Add(strCod)
                    cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Items.Add(strCod)
                End If
            Next
        End If

        ' The default range covers every route. Setting the start index fires
        ' cmbRotaIni_SelectedIndexChanged, which moves the end combo to index 0, so the end must
        ' be set to the last item afterwards. Swapping these two lines would leave the range as a
        ' single route.
        If cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Items.Count > 0 Then
            cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.SelectedIndex = 0
            cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.SelectedIndex = cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Items.Count - 1
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Clicking toggles an "X" mark in column 0 of the selected row. Clicks are ignored while the
    ''' grid has no row beyond its first.
    ''' </summary>
    Private Sub mfgCancDados_ClickEvent(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mfg_Refaturamento_Dados_Itens.ClickEvent
        With mfg_Refaturamento_Dados_Itens
            If .Rows > 1 Then
                If .get_TextMatrix(.RowSel, 0) = "X" Then
                    .set_TextMatrix(.RowSel, 0, " ")
                Else
                    .set_TextMatrix(.RowSel, 0, "X")
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the radio is checked and when it is unchecked, so only the
    ''' check acts. It enables the individual tab page, disables the other two, selects the page and
    ''' focuses the zone box.
    ''' </summary>
    Private Sub optIndividual_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles rbt_Faturamento_Normal_Individual.CheckedChanged
        If eventSender.Checked Then
            If rbt_Faturamento_Normal_Individual.Checked = True Then
                tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Enabled = False
                tb_Faturamento_Normal_Faturar_tp_Por_Rota.Enabled = False
                tb_Faturamento_Normal_Faturar_tp_Individual.Enabled = True
                tb_Faturamento_Normal_Faturar.SelectedTab = tb_Faturamento_Normal_Faturar_tp_Individual
                txt_Faturamento_Normal_Individual_Zona.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the individual option: only the route-range page stays enabled, and focus
    ''' goes to the start route.
    ''' </summary>
    Private Sub optPorRota_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles rbt_Faturamento_Normal_Por_Rota.CheckedChanged
        If eventSender.Checked Then
            If rbt_Faturamento_Normal_Por_Rota.Checked = True Then
                tb_Faturamento_Normal_Faturar_tp_Individual.Enabled = False
                tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Enabled = False
                tb_Faturamento_Normal_Faturar_tp_Por_Rota.Enabled = True
                tb_Faturamento_Normal_Faturar.SelectedTab = tb_Faturamento_Normal_Faturar_tp_Por_Rota
                cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern again: only the route-selection page stays enabled, and focus goes to its list
    ''' view.
    ''' </summary>
    Private Sub optPorSelRota_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles rbt_Faturamento_Normal_Por_Selecao_Rota.CheckedChanged
        If eventSender.Checked Then
            If rbt_Faturamento_Normal_Por_Selecao_Rota.Checked = True Then
                tb_Faturamento_Normal_Faturar_tp_Por_Rota.Enabled = False
                tb_Faturamento_Normal_Faturar_tp_Individual.Enabled = False
                tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota.Enabled = True
                tb_Faturamento_Normal_Faturar.SelectedTab = tb_Faturamento_Normal_Faturar_tp_Por_Selecao_Rota
                lvw_Faturamento_Normal_Por_Selecao_Rotas_Dados.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The slash is removed on entry and the whole text is selected, so typing replaces the value.
    ''' </summary>
    Private Sub txtCancMesAno_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_Refaturamento_Mes_Ano_Nota_Fiscal.Enter
        With txt_Refaturamento_Mes_Ano_Nota_Fiscal
            .Text = Replace(.Text, "/", "")
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    Private Sub txtCancMesAno_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txt_Refaturamento_Mes_Ano_Nota_Fiscal.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
    End Sub

    ''' <summary>
    ''' Non-numeric text becomes 0 on entry. Numeric text goes through CDbl and back to text, which
    ''' drops leading zeros ("007" becomes "7").
    ''' </summary>
    Private Sub txtCancNumNf_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_Refaturamento_Numero_Nota_Fiscal.Enter
        With txt_Refaturamento_Numero_Nota_Fiscal
            .Text = CDbl(IIf(IsNumeric(.Text), .Text, 0))
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    ''' <summary>
    ''' Only backspace (8) and the digits 48–57 pass. Any other key, such as 'A' (65), is turned
    ''' into 0 and marked handled, so nothing is inserted.
    ''' </summary>
    Private Sub txtCancNumNf_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txt_Refaturamento_Numero_Nota_Fiscal.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' The whole account number is selected on entry so typing overwrites it.
    ''' </summary>
    Private Sub txtConta_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_Faturamento_Normal_Individual_Conta.Enter
        Try
            With txt_Faturamento_Normal_Individual_Conta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as the invoice number box, wrapped in the form's generic
    ''' error message.
    ''' </summary>
    Private Sub txtConta_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txt_Faturamento_Normal_Individual_Conta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On leaving, the account is left-padded to six digits, so "42" becomes "000042".
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_Faturamento_Normal_Individual_Conta.Leave
        Try
            With txt_Faturamento_Normal_Individual_Conta
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The whole final-invoice account number is selected on entry.
    ''' </summary>
    Private Sub txtFFConta_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_Fatura_Final_Conta.Enter
        With txt_Fatura_Final_Conta
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub

    ''' <summary>
    ''' Same digit-and-backspace filter as the other account box.
    ''' </summary>
    Private Sub txtFFConta_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles txt_Fatura_Final_Conta.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii <> 8 Then
            If KeyAscii < 48 Or KeyAscii > 57 Then
                KeyAscii = 0
            End If
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub

    ''' <summary>
    ''' Pads the final-invoice account to six digits on leaving, the same way as the normal account
    ''' box.
    ''' </summary>
    Private Sub txtFFConta_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_Fatura_Final_Conta.Leave
        Try
            With txt_Fatura_Final_Conta
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The whole book number is selected on entry so typing overwrites it.
    ''' </summary>
    Private Sub txtFFLivro_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txt_Fatura_Final_Livro.Enter
        With txt_Fatura_Final_Livro
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
End Class
