' Implements the form's event handlers for listing a consumer's open invoices, recording a
' second-copy reason or reversing an invoice, opening the unit finder, saving consumer data, and
' routing function keys and Escape. The form-level fields ilngConsId, ilngUnidId and istrGrupo
' scope every query and history entry, so SetaGrupo or frmArrec_Load must set the group before any
' search runs. Queries are built as SQL text, run through the shared
' objAtualizaBancoDados/objExecAtualizaBancoDados objects and their repositories, and the results
' are drawn into MSFlexGrid controls. Each handler catches its own exceptions and shows the error
' text with the routine name instead of propagating it.
Imports CrystalDecisions.Shared
Imports dalmera.ENTIDADE
#If EnviaEmail = 1 Then
Imports MailKit.Net.Smtp
Imports MailKit

Imports MimeKit
#End If
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Stores the group used to filter every query on this form and appends it to the window title.
    ''' Each call appends again, so calling it twice shows the group twice in the caption.
    ''' </summary>
    Sub SetaGrupo(ByRef astrGrupo As String)
        istrGrupo = astrGrupo
        Me.Text = Me.Text & astrGrupo
    End Sub
    ''' <summary>
    ''' Lists invoices for the current consumer and group, newest reference month first, and fills
    ''' the open count and open total boxes. Rows are colored by comparing the extension date and
    ''' due date with the current time.
    ''' </summary>
    Private Sub cmdBuscasFaturasAbertasConsumidor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscasFaturasAbertasConsumidor.Click
        Try
            Dim strQuery As String
            Dim bytAchou As Boolean
            Dim intDiasAtraso As Integer
            Dim dtmDataEmissao, dtmDataPrazo As Date
            Dim strZona, strLivro, strConta, strMesAno As String
            Dim dblValor, dblValorAberto, dblNumNf As Double
            Dim intConsId, intQtde As Integer
            Dim dtmDataAtual As Date
            ' One timestamp is used for the month limit in the query, the days-late calculation
            ' and the color tests, so all three agree even if the loop runs across midnight.
            dtmDataAtual = Date.Now
            bytAchou = True
            ' The totals are reset first, so a failed or empty search shows zero and not the
            ' previous consumer's figures.
            txtQtdeAbertoConsumidor.Text = "0"
            txtValorAbertoConsumidor.Text = "0,00"
            dblValorAberto = 0
            With mfgAbertasConsumidor
                ' Setting Rows to 1 keeps only the header row, and Redraw stays off until all rows
                ' are added so the grid is not repainted once per row.
                .Rows = 1
                .Redraw = False
            End With
            strQuery = ""
            strQuery = strQuery & "  SELECT `nf`.`mesano_ref`, "
            strQuery = strQuery & "         `nf`.`datavenc`, "
            strQuery = strQuery & "         `nf`.`dataprazo`, "
            strQuery = strQuery & "         `nf`.`valortot`, "
            strQuery = strQuery & "         `nf`.`numnf`, "
            strQuery = strQuery & "         `nf`.`cons_id`, "
            strQuery = strQuery & "         `nf`.`unid_id`, "
            strQuery = strQuery & "         `nf`.`flgst`, "
            strQuery = strQuery & "         `nf`.`grupo`, "
            strQuery = strQuery & "         `nf`.`codclas`, "
            strQuery = strQuery & "         `nf`.`zona`, "
            strQuery = strQuery & "         `nf`.`livro`, "
            strQuery = strQuery & "         `nf`.`conta`, "
            strQuery = strQuery & "         `nf`.`datapag`, "
            strQuery = strQuery & "         `nf`.`datast`, "
            strQuery = strQuery & "         `nf`.`mesano`, "
            strQuery = strQuery & "         `nf`.`rota`, "
            strQuery = strQuery & "         `nf`.`ta` "
            strQuery = strQuery & "    FROM `nf` "
            ' Keeps invoices whose status is not 'P' or 'C', whose group matches the upper-cased
            ' form group, and whose reference month is no later than the current month. The
            ' comparison is numeric against the yyyymm form, so for March 2024 the limit is
            ' 202403.
            strQuery = strQuery & "   WHERE `nf`.`cons_id`    = " & CStr(ilngConsId)
            strQuery = strQuery & "     AND `nf`.`flgst`      NOT IN('P','C') "
            ' Backslashes and single quotes are both doubled so that the group text stays inside
            ' its SQL string literal.
            strQuery = strQuery & "     AND `nf`.`grupo`      = '" & Replace(Replace(UCase$(istrGrupo), "\", "\\"), "'", "''") & "' "
            strQuery = strQuery & "     AND `nf`.`mesano_ref` <= " & Microsoft.VisualBasic.Compatibility.VB6.Format(dtmDataAtual, "yyyymm") & " "
            strQuery = strQuery & "ORDER BY `mesano_ref` DESC "
            objAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each objRow As DataRow In dt.Rows
                    ' Null columns fall back to zero-filled placeholders, so the last column still
                    ' shows a zone.book.account key such as 000.00.000000.
                    strZona = Trim(IIf(IsDBNull(objRow("zona")), "000", objRow("zona")))
                    strLivro = Trim(IIf(IsDBNull(objRow("livro")), "00", objRow("livro")))
                    strConta = Trim(IIf(IsDBNull(objRow("conta")), "000000", objRow("conta")))
                    strMesAno = Trim(IIf(IsDBNull(objRow("mesano_ref")), "", objRow("mesano_ref")))
                    ' Converts the yyyymm reference to MM/yyyy for display and for the reminder
                    ' lookup, for example 202403 becomes 03/2024. A null reference becomes "/"
                    ' because both halves are empty.
                    strMesAno = Microsoft.VisualBasic.Right(strMesAno, 2) & "/" & Microsoft.VisualBasic.Left(strMesAno, 4)
                    ' A null date becomes 1900-01-01. For a missing prazo this is the "no
                    ' extension" marker tested below. For a missing due date, the days late counts
                    ' from 1900, so the row shows a very large delay and is colored red.
                    dtmDataEmissao = CDate(IIf(IsDBNull(objRow("datavenc")), "1900-01-01", objRow("datavenc")))
                    dtmDataPrazo = CDate(IIf(IsDBNull(objRow("dataprazo")), "1900-01-01", objRow("dataprazo")))
                    dblValor = CDbl(IIf(IsDBNull(objRow("valortot")), 0, objRow("valortot")))
                    dblNumNf = CDbl(IIf(IsDBNull(objRow("numnf")), 0, objRow("numnf")))
                    intConsId = CInt(IIf(IsDBNull(objRow("cons_id")), 0, objRow("cons_id")))
                    ' The days late is whole calendar days from the due date (datavenc) to now. A
                    ' due date of 10/03 seen on 15/03 gives 5, and future due dates give negative
                    ' values, which are clamped to 0 below.
                    intDiasAtraso = DateDiff(DateInterval.Day, dtmDataEmissao, dtmDataAtual)
                    ' Counts only the rows that carry a real extension date. The 1900 sentinel
                    ' marks rows without one.
                    If dtmDataPrazo <> CDate("01/01/1900") Then
                        intQtde = intQtde + 1
                    End If
                    ' Se existir, passa a tabela
                    If intDiasAtraso < 1 Then intDiasAtraso = 0
                    With mfgAbertasConsumidor
                        .Rows = .Rows + 1
                        ' flexFillRepeat makes CellForeColor apply to the whole selected range,
                        ' column 0 through the last column, so the entire row takes the color.
                        ' FillStyle is reset to single afterwards so that later cell formatting
                        ' does not spread across the row.
                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                        ' An extension date that is still in the future takes priority and gives
                        ' blue (FromOle reads BGR, so &HFF0000 is blue). Otherwise a due date
                        ' already passed gives red (&HFF). Anything else uses the system text
                        ' color.
                        If dtmDataPrazo > dtmDataAtual Then 'deve ficar azul
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(&HFF0000)
                        ElseIf dtmDataEmissao < dtmDataAtual Then
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
                        Else
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                        End If
                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                        .TextMatrix(.Rows - 1, 0) = strMesAno
                        .TextMatrix(.Rows - 1, 1) = Microsoft.VisualBasic.Compatibility.VB6.Format(dtmDataEmissao, "dd/mm/yyyy")
                        .TextMatrix(.Rows - 1, 2) = Microsoft.VisualBasic.Compatibility.VB6.Format(dblValor, "Standard")
                        .TextMatrix(.Rows - 1, 3) = dblNumNf
                        .TextMatrix(.Rows - 1, 4) = CStr(intDiasAtraso)
                        ' Verificar nas Reunioes
                        .TextMatrix(.Rows - 1, 5) = BuscaSituacaoReaviso(strMesAno, dblNumNf)
                        ' Shows the extension date, or a blank date mask when the row carries the
                        ' 1900 sentinel.
                        .TextMatrix(.Rows - 1, 6) = IIf(dtmDataPrazo <> CDate("01/01/1900"), Microsoft.VisualBasic.Compatibility.VB6.Format(dtmDataPrazo, "dd/mm/yyyy"), "__/__/____")
                        .TextMatrix(.Rows - 1, 7) = strZona & "." & strLivro & "." & strConta
                        ' The open total sums valortot of every listed row, whatever its color.
                        dblValorAberto = dblValorAberto + dblValor
                    End With
                Next
            End If
            dt = Nothing
            txtValorAbertoConsumidor.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(dblValorAberto, "Standard")
            With mfgAbertasConsumidor
                .HighLight = MSFlexGridLib.HighLightSettings.flexHighlightNever
                .Redraw = True
                ' The count is the number of data rows, which is the grid rows minus the header.
                txtQtdeAbertoConsumidor.Text = CStr(.Rows - 1)
            End With
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscasFaturasAbertasConsumidor_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the reason panel and re-enables the tabs and the invoice frame it had locked, without
    ''' saving anything. The Escape key also reaches this handler.
    ''' </summary>
    Private Sub cmdCancelaMotivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelaMotivo.Click
        Try
            fmeMotivo.Visible = False
            fmeMotivo.Enabled = False
            SSTab2.Enabled = True
            fmeFaturas.Enabled = True
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCancelaMotivo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the typed reason for the invoice identified by lblMotNumNf and lblMotMesAno, in one of
    ''' two modes chosen by the option buttons. A blank reason does nothing in either mode, and the
    ''' panel stays open.
    ''' </summary>
    Private Sub cmdGravaMotivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravaMotivo.Click
        Try
            Dim strQuery As String
            Dim dtmDataAtual As Date
            dtmDataAtual = Date.Now
            If optVia2.Checked = True Then
                If Len(Trim(txtMotivo.Text)) > 0 Then
                    strQuery = ""
                    ' Second-copy mode: stamps the reason, the logged-in user's name and today's
                    ' date (yyyy-MM-dd) on the invoice, closes the panel, then prints the copy
                    ' through ImpSegVia. The update runs before printing, so the copy is recorded
                    ' even if printing fails.
                    strQuery = strQuery & "UPDATE `nf` SET "
                    strQuery = strQuery & "       `motivosegvia`  = '" & Replace(Replace(txtMotivo.Text, "\", "\\"), "'", "''") & "', "
                    strQuery = strQuery & "       `usuariosegvia` = '" & Replace(Replace(vUsuario.NOME, "\", "\\"), "'", "''") & "', "
                    strQuery = strQuery & "       `datasegvia`    = '" & Microsoft.VisualBasic.Compatibility.VB6.Format(dtmDataAtual, "yyyy-MM-dd") & "' "
                    strQuery = strQuery & " WHERE `numnf`  = " & CDbl(lblMotNumNf.Text)
                    strQuery = strQuery & "   AND `mesano` = '" & Replace(Replace(lblMotMesAno.Text, "\", "\\"), "'", "''") & "' "
                    objExecAtualizaBancoDados.QUERY_NAME = strQuery
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    fmeMotivo.Visible = False
                    fmeMotivo.Enabled = False
                    SSTab2.Enabled = True
                    fmeFaturas.Enabled = True
                    ImpSegVia(CDbl(lblMotNumNf.Text), lblMotMesAno.Text)
                End If
            ElseIf optEstornar.Checked = True Then 'estorna
                If Len(Trim(txtMotivo.Text)) > 0 Then
                    strQuery = ""
                    ' Reversal mode: sets the status back to a blank space, zeroes the payment
                    ' date, and stores the reason as "ESTORNO dd/mm/yyyy - " followed by at most
                    ' 79 characters of the typed text.
                    strQuery = strQuery & "UPDATE `nf` SET "
                    strQuery = strQuery & "       `flgst` = ' ', "
                    strQuery = strQuery & "       `datapag` = '0000-00-00', "
                    strQuery = strQuery & "       `motivocanc`    = 'ESTORNO " & Microsoft.VisualBasic.Compatibility.VB6.Format(dtmDataAtual, "DD/MM/YYYY") & " - " & Replace(Replace(Microsoft.VisualBasic.Left(txtMotivo.Text, 79), "\", "\\"), "'", "''") & "', "
                    strQuery = strQuery & "       `usuariosegvia` = '" & Replace(Replace(vUsuario.NOME, "\", "\\"), "'", "''") & "' "
                    strQuery = strQuery & " WHERE `numnf`  = " & CDbl(lblMotNumNf.Text)
                    strQuery = strQuery & "   AND `mesano` = '" & Replace(Replace(lblMotMesAno.Text, "\", "\\"), "'", "''") & "' "
                    objExecAtualizaBancoDados.QUERY_NAME = strQuery
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ' Records the reversal in the unit's history with the same 79-character cut of
                    ' the reason. It then closes the invoice frame and reloads the unit through
                    ' BuscaUnidadeConsumidora, so the screen shows the invoice's new status.
                    Call AtualizaHistoricoUnidade(ilngUnidId, istrGrupo, "[" & Microsoft.VisualBasic.Compatibility.VB6.Format(dtmDataAtual, "DD/MM/YYYY") & "]: FATURA ESTORNADA: " & lblMotNumNf.Text & " - " & lblMotMesAno.Text & " " & Microsoft.VisualBasic.Left(txtMotivo.Text, 79))
                    fmeMotivo.Visible = False
                    fmeMotivo.Enabled = False
                    SSTab2.Enabled = True
                    fmeFaturas.Enabled = True
                    cmdFecharImp_Click(cmdFecharImp, New System.EventArgs)
                    Call BuscaUnidadeConsumidora(ilngUnidId, 12, "")
                End If
            End If
            ' A MaxLength of 0 removes the length limit on the reason box. This runs after both
            ' modes and after a blank reason.
            txtMotivo.MaxLength = 0
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGravaMotivo_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the grouping search fields. The cmbAgrupa selection is left as it is.
    ''' </summary>
    Private Sub cmdLimparAgrupamento_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLimparAgrupamento.Click
        Try
            txtAgrupaZona.Text = ""
            txtAgrupaLivro.Text = ""
            txtAgrupaConta.Text = ""
            txtAgrupaRota.Text = ""
            txtAgrupaNome.Text = ""
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLimparAgrupamento_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the form's own finder instance, filtered to the current group in upper case. It then
    ''' sets the search mode to "A", where cmdLocalizar and frmArrec_Load use "U".
    ''' </summary>
    Private Sub cmdLocZlcAgrupa_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocZlcAgrupa.Click
        Try
            ifrmLocalizaUnidade.Show()
            ifrmLocalizaUnidade.SetaLocalizaUnidade("U", Me, UCase$(istrGrupo))
            istrLocaliza = "A"
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocZlcAgrupa_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the helper forms this screen opens later and derives the group from the option
    ''' buttons. It then builds the grids, loads the grouping combo from the agrupa table ordered by
    ''' code, reads due dates, disables the edit fields and creates the auxiliary tables.
    ''' </summary>
    Private Sub frmArrec_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ilngLimite = 0
            istrLocaliza = "U" 'default
            ifrmLocalizaUnidade = New frmLocalizaUnidade
            ifrmCargaInstalada = New frmCargaInstalada
            ifrmCadNis = New frmCadNis
            ifrmPreencherEnde = New frmPreencherEnderecos
            ifrmReclam = New frmReclam
            If optGrupoA.Checked = True Then 'tem redutor
                istrGrupo = "A"
            Else
                istrGrupo = "B"
            End If
            ' The group is set before this line because the health checkbox is enabled only for
            ' group B.
            chkApSaude.Enabled = (UCase$(istrGrupo) = "B")
            MontaGrids()
            CarregaTabelaComboBox(cmbAgrupa, "`agrupa`", " `descricao` ", "`codigo`", "`codigo` ASC", "", 0, "")
            pegaDatasVencimento()
            desabilitaCampos()
            sCriaTabelasAuxiliares()
            ' The last three tab pages are removed from the tab control at load, so they are not
            ' available on this screen.
            SSTab2.TabPages.Remove(_SSTab2_TabPage4)
            SSTab2.TabPages.Remove(_SSTab2_TabPage5)
            SSTab2.TabPages.Remove(_SSTab2_TabPage6)
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmArrec_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps F1 through F11 to the matching toolbar actions by calling their click handlers
    ''' directly. F1, F2 and F4 then return focus to the name box so typing can continue.
    ''' </summary>
    Private Sub frmArrec_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = CShort(eventArgs.KeyData \ &H10000)
        Try
            If KeyCode = System.Windows.Forms.Keys.F1 Then 'atendimento
                cmdAnterior_Click(cmdAnterior, New System.EventArgs())
                txtNomeU.Focus()
            ElseIf KeyCode = System.Windows.Forms.Keys.F2 Then
                txtNomeU.Focus()
            ElseIf KeyCode = System.Windows.Forms.Keys.F3 Then
                cmdLocalizar_Click(cmdLocalizar, New System.EventArgs())
            ElseIf KeyCode = System.Windows.Forms.Keys.F4 Then
                cmdSalvar_Click(cmdSalvar, New System.EventArgs())
                txtNomeU.Focus()
            ElseIf KeyCode = System.Windows.Forms.Keys.F5 Then
                cmdServicos_Click(cmdServicos, New System.EventArgs())
            ElseIf KeyCode = System.Windows.Forms.Keys.F6 Then
                cmdReclamacao_Click(cmdReclamacao, New System.EventArgs())
            ElseIf KeyCode = System.Windows.Forms.Keys.F7 Then
                cmdHistorico_Click(cmdHistorico, New System.EventArgs())
            ElseIf KeyCode = System.Windows.Forms.Keys.F8 Then
                cmdExtrato_Click(cmdExtrato, New System.EventArgs())
            ElseIf KeyCode = System.Windows.Forms.Keys.F9 Then
                cmdNis_Click(cmdNis, New System.EventArgs())
            ElseIf KeyCode = System.Windows.Forms.Keys.F10 Then
                cmdConvenios_Click(cmdConvenios, New System.EventArgs())
            ElseIf KeyCode = System.Windows.Forms.Keys.F11 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmArrec_KeyDown" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enter is let through unchanged. Escape closes the topmost open panel, checked in the order
    ''' invoices, extension request, reason. Only when none of these is visible does it ask before
    ''' closing the form.
    ''' </summary>
    Private Sub frmArrec_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            If KeyAscii = 13 Then
                'tab deve continuar só que sem agir como beep de erro
            ElseIf KeyAscii = System.Windows.Forms.Keys.Escape Then
                If fmeFaturas.Visible = True Then
                    Call cmdFecharImp_Click(cmdFecharImp, New System.EventArgs())
                ElseIf fmePedidoDePrazo.Visible = True Then
                    Call cmdFecharPedidoPrazo_Click(cmdFecharPedidoPrazo, New System.EventArgs())
                ElseIf fmeMotivo.Visible = True Then
                    cmdCancelaMotivo_Click(cmdCancelaMotivo, New System.EventArgs())
                Else
                    If MsgBox("Tem certeza de que deseja fechar a tela de atendimento?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                        Me.Close()
                    Else
                        txtNomeU.Focus()
                    End If
                End If
                ' Setting the key to 0 and marking it handled keeps Escape from reaching the
                ' focused control, so no beep follows.
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmArrec_KeyPress" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the default frmLocalizaUnidade instance with no group filter, unlike cmdLocZlcAgrupa,
    ''' which uses ifrmLocalizaUnidade filtered by group. It sets the search mode back to "U".
    ''' </summary>
    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
            istrLocaliza = "U"
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizar_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdLocalizar.MouseMove
        Try
            Dim Button As Short = CShort(eventArgs.Button \ &H100000)
            Dim Shift As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ &H10000)
            Dim X As Single = CSng(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(eventArgs.X))
            Dim Y As Single = CSng(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(eventArgs.Y))
            ' The status bar hint names the same F3 shortcut that frmArrec_KeyDown maps to this
            ' button.
            labelStatus.Text = " Localizar consumidores e unidades consumidoras (F3)"
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizar_MouseMove" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Try
            ' Só grava, após confirmação e se o identificador do consumidor não estiver vazio
            If Len(Trim(txtIdent.Text)) > 0 Then
                If MsgBox("Tem certeza de que deseja alterar os dados deste consumidor?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Salvar") = MsgBoxResult.Yes Then
                    ' GravaDados does the actual write. The checks here only gate it on a
                    ' non-blank identifier and a Yes answer.
                    GravaDados()
                End If
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdSalvar.MouseMove
        Try
            Dim Button As Short = CShort(eventArgs.Button \ &H100000)
            Dim Shift As Short = CShort(System.Windows.Forms.Control.ModifierKeys \ &H10000)
            Dim X As Single = CSng(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsX(eventArgs.X))
            Dim Y As Single = CSng(Microsoft.VisualBasic.Compatibility.VB6.PixelsToTwipsY(eventArgs.Y))
            ' The hint names F4, which frmArrec_KeyDown routes to cmdSalvar_Click.
            labelStatus.Text = " Salvar alterações (F4)"
        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_MouseMove" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
