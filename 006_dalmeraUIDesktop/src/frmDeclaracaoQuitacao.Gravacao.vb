' Implements part of a declaration form that checks pending accounts against the day's
' declarations and invoices, then bulk-writes what is left to the database. ValidaDadosGrade tags
' each row of lsvPendentes and lsvDia with its index and, for every pending row with a positive
' id, calls Retira to drop the matching rows (same id, zona, livro and conta) from lsvDia and
' lsvFaturas. GravaDeclaracao then inserts the remaining lsvDia rows into declaracao_debito and
' the lsvFaturas rows into declaracao_debito_faturas, 300 rows per statement, skipping rows for
' which JaExisteReg returns True. The route list keeps a "Todas as rotas" master row at index 0,
' and its check handler uses mblnMarcandoRotas to ignore the ItemCheck events raised by its own
' changes.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.PowerPacks
Imports System.ComponentModel

Partial Friend Class frmDeclaracaoQuitacao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reentrancy guard for lsvRotas_ItemCheck: it is True while that handler changes Checked on
    ''' other items, whose ItemCheck events must then exit at once instead of cascading.
    ''' </summary>
    Private mblnMarcandoRotas As Boolean

    ''' <summary>
    ''' Walks every pending row and removes its matching rows from lsvDia and lsvFaturas through
    ''' Retira; errors are reported in a message box, not raised to the caller.
    ''' </summary>
    Private Sub ValidaDadosGrade()
        Try
            Dim lintCont1 As Integer
            Dim lintCont2 As Integer
            Dim lstrZon As String
            Dim lstrLiv As String
            Dim lstrCon As String

            ' In each pending row, sub-item 1 is read as an integer id and sub-items 2 to 4 as
            ' zona, livro and conta; these are the same positions Retira compares in the other
            ' lists.
            With lsvPendentes
                If .Items.Count > 0 Then
                    ' Called with 0 and the last row index before the loop, and with 1 inside it;
                    ' the 1 call runs only for rows with a positive id, so rows with id 0 or less
                    ' don't advance the bar.
                    BarraProgresso(ProgressBarG, lblPercG, lblInfoG, 0, .Items.Count - 1, "")

                    For lintCont1 = 0 To .Items.Count - 1
                        ' Appends the row's own index as a new last sub-item; it goes after the
                        ' existing ones, so sub-items 1 to 4 read next keep their positions.
                        .Items.Item(lintCont1).SubItems.Add(CType(lintCont1, String))
                        lintCont2 = CType(.Items.Item(lintCont1).SubItems(1).Text, Integer)
                        lstrZon = .Items.Item(lintCont1).SubItems(2).Text
                        lstrLiv = .Items.Item(lintCont1).SubItems(3).Text
                        lstrCon = .Items.Item(lintCont1).SubItems(4).Text

                        ' A non-positive id means no removal, so Retira is never called with id 0.
                        If lintCont2 > 0 Then
                            Retira(lintCont2, lstrZon, lstrLiv, lstrCon)
                            BarraProgresso(ProgressBarG, lblPercG, lblInfoG, 1, 0, " validação")
                        End If
                    Next
                End If
            End With

            ' lsvDia rows get the same trailing index sub-item, added after Retira has removed the
            ' matched rows, so the indexes number only the rows that remain.
            With lsvDia
                If .Items.Count > 0 Then
                    For lintCont1 = 0 To .Items.Count - 1
                        .Items.Item(lintCont1).SubItems.Add(CType(lintCont1, String))
                    Next
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaDadosGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes rows that match all four keys: in lsvDia only the first match, in lsvFaturas every
    ''' match. When the match is the only row left in a list, MontaGrande(0) is called instead of
    ''' Remove.
    ''' </summary>
    Private Sub Retira(ByVal alngIdC As Integer, ByVal astrZon As String, ByVal astrLiv As String, ByVal astrCon As String)
        Try
            Dim lintCont As Integer
            Dim lintUltReg As Integer
            Dim llngIdC As Integer
            Dim lstrZon As String
            Dim lstrLiv As String
            Dim lstrCon As String

            With lsvDia
                lintUltReg = .Items.Count - 1
                ' The loop bound is fixed before any removal, so the loop must stop right after a
                ' Remove; otherwise the shifted indexes would run past the shrunken list.
                For lintCont = 0 To lintUltReg
                    llngIdC = CType(.Items.Item(lintCont).SubItems(1).Text, Integer)
                    lstrZon = .Items.Item(lintCont).SubItems(2).Text
                    lstrLiv = .Items.Item(lintCont).SubItems(3).Text
                    lstrCon = .Items.Item(lintCont).SubItems(4).Text

                    ' And does not short-circuit, so all four comparisons always run; each key is
                    ' compared as text, except the id, which is converted to an integer first.
                    If llngIdC = alngIdC And lstrZon = astrZon And lstrLiv = astrLiv And lstrCon = astrCon Then
                        ' The Count > 0 test always passes inside the loop; what matters is the
                        ' Count > 1 branch, which calls MontaGrande(0) instead of removing the
                        ' last remaining row.
                        If .Items.Count > 0 Then
                            If .Items.Count > 1 Then
                                .Items(lintCont).Remove()
                            Else
                                MontaGrande(0)
                            End If
                        End If

                        ' Moving the counter to the last index makes Next end the loop, so at most
                        ' one lsvDia row is removed per call.
                        lintCont = lintUltReg
                    End If
                Next
            End With

            With lsvFaturas
                lintUltReg = .Items.Count - 1
                ' Walks backwards so that removing a row shifts only rows already visited; every
                ' matching invoice is removed, not just the first.
                For lintCont = lintUltReg To 0 Step -1
                    llngIdC = CType(.Items.Item(lintCont).SubItems(1).Text, Integer)
                    lstrZon = .Items.Item(lintCont).SubItems(2).Text
                    lstrLiv = .Items.Item(lintCont).SubItems(3).Text
                    lstrCon = .Items.Item(lintCont).SubItems(4).Text

                    If llngIdC = alngIdC And lstrZon = astrZon And lstrLiv = astrLiv And lstrCon = astrCon Then
                        If .Items.Count > 0 Then
                            If .Items.Count > 1 Then
                                .Items(lintCont).Remove()
                            Else
                                MontaGrande(0)
                            End If
                        End If
                    End If
                Next
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Retira", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Esc (27) runs the close button's handler and Enter (13) goes to TabEnter; any other key
    ''' passes through unchanged.
    ''' </summary>
    Private Sub frmDeclaracaoQuitacao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())

            ElseIf KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' KeyAscii is written back to the event. A value of 0 then marks the key handled, so
            ' the focused control does not receive it.
            eventArgs.KeyChar = Chr(KeyAscii)

            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmDeclaracaoQuitacao_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Startup order: the year picker is set to today, the invoice date picker is copied from it,
    ''' both grids are built, the route list gets its header and master row, and sCriaTabelaAuxiliar
    ''' runs last.
    ''' </summary>
    Private Sub frmDeclaracaoQuitacao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            dtpAno.Value = Date.Now
            ' Assigns a Date to Text, so the picker parses the date's string form instead of
            ' taking the value directly.
            dtpFaturas.Text = dtpAno.Value
            MontaGrande(0)
            MontaGrande(1)
            MontalstRota()
            sCriaTabelaAuxiliar()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmDeclaracaoQuitacao_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the check state changes, so e.NewValue, not item.Checked, holds the
    ''' state being applied.
    ''' </summary>
    Private Sub lsvRotas_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lsvRotas.ItemCheck
        Dim item As ListViewItem = lsvRotas.Items(e.Index)
        Try
            With lsvRotas
                Dim lintI As Short

                ' Setting Checked on other items below raises this event again; the flag makes
                ' those nested calls return, so checking "Todas" doesn't loop.
                If mblnMarcandoRotas Then Exit Sub
                mblnMarcandoRotas = True
                ' The master row is matched by its text; MontalstRota always adds it first, so the
                ' loops start at index 1 to skip it.
                If item.Text = "Todas as rotas" Then
                    If e.NewValue = CheckState.Checked Then
                        For lintI = 1 To .Items.Count - 1
                            .Items(lintI).Checked = True
                        Next
                    ElseIf e.NewValue = CheckState.Unchecked Then
                        For lintI = 1 To .Items.Count - 1
                            .Items(lintI).Checked = False
                        Next
                    End If
                Else
                    ' Unchecking any single route also unchecks the master row. Checking every
                    ' route one by one does not re-check it, and Indeterminate is ignored.
                    If e.NewValue = CheckState.Unchecked Then
                        .Items(0).Checked = False
                    End If
                End If
                mblnMarcandoRotas = False
            End With

        Catch ex As Exception
            mblnMarcandoRotas = False
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lsvRotas_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the whole content when the box gets focus, so typing replaces the old value;
    ''' txtLivro and txtConta do the same below.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pads the zona to three digits on leaving the box, e.g. "7" becomes "007", matching the
    ''' fixed-width keys compared elsewhere.
    ''' </summary>
    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try
            With txtZona
                .Text = VB6.Format(.Text, "000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Livro is padded to two digits, e.g. "5" becomes "05".
    ''' </summary>
    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try
            With txtLivro
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Conta is padded to six digits, e.g. "123" becomes "000123".
    ''' </summary>
    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try
            With txtConta
                .Text = VB6.Format(.Text, "000000")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets lsvRotas to just its two columns and the "Todas as rotas" row with group "T";
    ''' CarregaRotas calls it first and then appends the database routes.
    ''' </summary>
    Private Sub MontalstRota()
        Try
            With lsvRotas
                .Items.Clear()

                .Columns.Clear()
                ' Columns were just cleared, so this test always passes and the two columns are
                ' added on every call.
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Rota", CInt(VB6.TwipsToPixelsX(1800)))
                    .Columns.Add("Grupo", CInt(VB6.TwipsToPixelsX(650)), HorizontalAlignment.Center)
                End If

                ' Added right after Clear, so the master row is always index 0, which
                ' lsvRotas_ItemCheck relies on.
                .Items.Add("Todas as rotas")
                .Items(.Items.Count - 1).SubItems.Add("T")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontalstRota", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the route list from uc_faturamento: each distinct rota with situacao "L", with the
    ''' third character of ta as its group. The rows are ordered by group and then by rota.
    ''' </summary>
    Private Sub CarregaRotas()
        Dim dr As DataRow
        Try
            Dim strSQL As String
            Dim lstrGru As String
            Dim lstrCodR As String
            Dim lstrDesc As String

            ' Clearing first means repeated calls never duplicate routes; only the master row
            ' survives.
            MontalstRota()

            strSQL = ""
            ' Both halves of the UNION select the same columns under different index hints, and
            ' UNION drops rows that appear in both, so each route/group pair appears once.
            strSQL += "SELECT DISTINCT `rota` AS `rotagrupo`, MID(`u`.`ta`,3,1) AS `grupo` "
            strSQL += "  FROM `uc_faturamento` AS `u` USE INDEX(idx_rota) "
            strSQL += " WHERE `u`.situacao = ""L"" "
            strSQL += " UNION "
            strSQL += "SELECT DISTINCT `rota` AS `rotagrupo`, MID(`u`.`ta`,3,1) AS `grupo`  "
            strSQL += "  FROM `uc_faturamento` AS `u` USE INDEX(idx_rota, idx_zona, idx_livro, idx_conta)   "
            strSQL += " WHERE `u`.situacao = ""L"" "
            strSQL += " GROUP BY 1, 2 "
            strSQL += " ORDER BY 2 ASC, 1 ASC"

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count <> 0 Then
                For Each dr In dt.Rows
                    ' A null route becomes "0". The route is cut to its first four characters and
                    ' padded to four digits, e.g. "12" gives "0012" and "123456" gives "1234".
                    lstrDesc = IIf(IsDBNull(dr.Item("rotagrupo")), "0", dr.Item("rotagrupo"))
                    lstrDesc = Mid(lstrDesc, 1, 4)
                    lstrCodR = VB6.Format(IIf(IsDBNull(lstrDesc), "0", lstrDesc), "0000")
                    ' A null group defaults to "B"; groups are trimmed and upper-cased so the grid
                    ' shows one form.
                    lstrGru = UCase(Trim(IIf(IsDBNull(dr.Item("grupo")), "B", dr.Item("grupo"))))
                    With lsvRotas
                        .Items.Add(lstrCodR)
                        .Items(.Items.Count - 1).SubItems.Add(lstrGru)
                    End With
                Next
            Else
            End If
            ' dt is declared outside this method and is released here. DoEvents lets the list
            ' repaint before control returns.
            dt = Nothing
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaRotas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes lsvDia to declaracao_debito and lsvFaturas to declaracao_debito_faturas as multi-row
    ''' INSERTs, then rebuilds both grids. This method opens no transaction, so batches executed
    ''' before an error stay written.
    ''' </summary>
    Private Sub GravaDeclaracao()
        Try
            Dim lint_Cont As Short
            Dim lstrSQL1 As String
            Dim lstrSQL2 As String
            Dim intCont As Integer

            With lsvDia
                If .Items.Count > 0 Then
                    lblInfoG.Text = " Gravando as declarações aguarde... "
                    ' Refresh paints the label immediately, since the loop below keeps the UI
                    ' thread busy.
                    lblInfoG.Refresh()

                    lint_Cont = 0
                    lstrSQL1 = ""
                    lstrSQL2 = ""

                    lstrSQL1 += "INSERT INTO `declaracao_debito` ( "
                    lstrSQL1 += "`ano`, "
                    lstrSQL1 += "`cons_id`, "
                    lstrSQL1 += "`zona`, "
                    lstrSQL1 += "`livro`, "
                    lstrSQL1 += "`conta`, "
                    lstrSQL1 += "`rota`, "
                    lstrSQL1 += "`nome`, "
                    lstrSQL1 += "`uf`, "
                    lstrSQL1 += "`cep`, "
                    lstrSQL1 += "`cidade`, "
                    lstrSQL1 += "`distrito`, "
                    lstrSQL1 += "`bairro`, "
                    lstrSQL1 += "`end`, "
                    lstrSQL1 += "`numero`, "
                    lstrSQL1 += "`comple`, "
                    lstrSQL1 += "`quadra`, "
                    lstrSQL1 += "`lote`, "
                    lstrSQL1 += "`uf_entrega`, "
                    lstrSQL1 += "`cep_entrega`, "
                    lstrSQL1 += "`cid_entrega`, "
                    lstrSQL1 += "`dis_entrega`, "
                    lstrSQL1 += "`bai_entrega`, "
                    lstrSQL1 += "`end_entrega`, "
                    lstrSQL1 += "`num_entrega`, "
                    lstrSQL1 += "`compl_entrega`, "
                    lstrSQL1 += "`qua_entrega`, "
                    lstrSQL1 += "`lot_entrega`, "
                    lstrSQL1 += "`cpf`, "
                    lstrSQL1 += "`rg`, "
                    lstrSQL1 += "`insc`, "
                    lstrSQL1 += "`fase`, "
                    lstrSQL1 += "`tensao`, "
                    lstrSQL1 += "`medidor`, "
                    lstrSQL1 += "`agrupa` "
                    ' lstrSQL1 holds the fixed column list; lstrSQL2 collects the value tuples of
                    ' the current batch and is emptied after each execute.
                    lstrSQL1 += ") VALUES "

                    Call BarraProgresso(ProgressBarG, lblPercG, lblInfoG, 0, .Items.Count - 1, "")

                    For intCont = 0 To .Items.Count - 1
                        ' JaExisteReg gets the id, zona, livro, conta and the year from sub-item
                        ' 34, with 0, 0 and "" for the invoice-only arguments. Only rows where it
                        ' returns False are queued, but the progress bar advances for every row.
                        If JaExisteReg(CInt(.Items(intCont).SubItems(1).Text), .Items(intCont).SubItems(2).Text, .Items(intCont).SubItems(3).Text, .Items(intCont).SubItems(4).Text, CShort(.Items(intCont).SubItems(34).Text), 0, 0, "") = False Then
                            lint_Cont += 1

                            ' The year from sub-item 34 goes into `ano` and the integer id into
                            ' `cons_id`. Sub-items 2 to 33 map in order onto the 32 text columns
                            ' from `zona` to `agrupa`, each quoted and escaped.
                            lstrSQL2 += "( " & CInt(.Items(intCont).SubItems(34).Text) & ", "
                            lstrSQL2 += CInt(.Items(intCont).SubItems(1).Text) & ", "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(2).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(3).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(4).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(5).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(6).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(7).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(8).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(9).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(10).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(11).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(12).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(13).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(14).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(15).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(16).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(17).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(18).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(19).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(20).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(21).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(22).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(23).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(24).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(25).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(26).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(27).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(28).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(29).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(30).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(31).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(32).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(33).Text) & """), "

                            ' insere dados de 300 em 300 .....
                            If lint_Cont = 300 Then
                                ' A full batch ends in "), " and dropping 2 characters leaves ")".
                                ' A partial batch has vbCrLf appended after each tuple, so it ends
                                ' in "), " plus CR LF and the final flush drops 4.
                                objAtualizaBancoDados.QUERY_NAME = lstrSQL1 & VB.Left(lstrSQL2, Len(lstrSQL2) - 2)
                                repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
                                lstrSQL2 = ""
                                lint_Cont = 0
                            Else
                                lstrSQL2 += vbCrLf
                            End If
                        End If

                        Call BarraProgresso(ProgressBarG, lblPercG, lblInfoG, 1, 0, "")
                    Next

                    ' Runs only if the last row didn't complete a batch of 300; with exactly 300
                    ' or 600 queued rows, lstrSQL2 is already empty.
                    If Len(Trim(lstrSQL2)) > 0 Then
                        objAtualizaBancoDados.QUERY_NAME = lstrSQL1 & VB.Left(lstrSQL2, Len(lstrSQL2) - 4)
                        repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
                    End If
                End If
            End With

            ' Every invoice row is written, the first one too (the rows start at 0, as in lsvDia
            ' above): a year with a single invoice still gets its invoice line.
            With lsvFaturas
                If .Items.Count > 0 Then
                    lblInfoG.Text = " Gravando as faturas aguarde... "
                    lblInfoG.Refresh()

                    lint_Cont = 0
                    lstrSQL1 = ""
                    lstrSQL2 = ""

                    lstrSQL1 += "INSERT INTO `declaracao_debito_faturas` ( "
                    lstrSQL1 += "`numnf`, "
                    lstrSQL1 += "`mesano`, "
                    lstrSQL1 += "`ano`, "
                    lstrSQL1 += "`datavenc`, "
                    lstrSQL1 += "`datapag`, "
                    lstrSQL1 += "`valor`, "
                    lstrSQL1 += "`cons_id`, "
                    lstrSQL1 += "`zona`, "
                    lstrSQL1 += "`livro`, "
                    lstrSQL1 += "`conta` "
                    lstrSQL1 += ") VALUES "

                    Call BarraProgresso(ProgressBarG, lblPercG, lblInfoG, 0, .Items.Count - 1, "")

                    For intCont = 0 To .Items.Count - 1
                        ' For invoices, JaExisteReg gets flag 1, the year from the last four
                        ' characters of sub-item 0, sub-item 5 as a number, and the full sub-item
                        ' 0 text.
                        If JaExisteReg(CInt(.Items(intCont).SubItems(1).Text), .Items(intCont).SubItems(2).Text, .Items(intCont).SubItems(3).Text, .Items(intCont).SubItems(4).Text, CShort(VB.Right(.Items(intCont).SubItems(0).Text, 4)), 1, CDbl(.Items(intCont).SubItems(5).Text), .Items(intCont).SubItems(0).Text) = False Then
                            lint_Cont += 1

                            lstrSQL2 += "( " & CDbl(.Items(intCont).SubItems(5).Text) & ", "
                            ' `mesano` is built as year then month from sub-item 0: a text like
                            ' "03/2024" gives "2024" & "03" = 202403. `ano` comes from the year
                            ' picker, not from the invoice.
                            lstrSQL2 += CInt(VB.Right(.Items(intCont).SubItems(0).Text, 4) & VB.Left(.Items(intCont).SubItems(0).Text, 2)) & ", "
                            lstrSQL2 += Year(dtpAno.Value) & ", "
                            ' Due and payment dates (sub-items 8 and 9) are reformatted to
                            ' yyyy-MM-dd before quoting.
                            lstrSQL2 += """" & EscapaTexto(VB6.Format(.Items(intCont).SubItems(8).Text, "yyyy-MM-dd")) & """, "
                            lstrSQL2 += """" & EscapaTexto(VB6.Format(.Items(intCont).SubItems(9).Text, "yyyy-MM-dd")) & """, "
                            ' The value is converted to a number and any comma in its text form
                            ' becomes a dot, so "12,5" is written as 12.5.
                            lstrSQL2 += Replace(CStr(CDbl(.Items(intCont).SubItems(6).Text)), ",", ".") & ", "
                            lstrSQL2 += CInt(.Items(intCont).SubItems(1).Text) & ", "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(2).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(3).Text) & """, "
                            lstrSQL2 += """" & EscapaTexto(.Items(intCont).SubItems(4).Text) & """), "

                            ' insere dados de 300 em 300 .....
                            If lint_Cont = 300 Then
                                objAtualizaBancoDados.QUERY_NAME = lstrSQL1 & VB.Left(lstrSQL2, Len(lstrSQL2) - 2)
                                repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
                                lstrSQL2 = ""
                                lint_Cont = 0
                            Else
                                lstrSQL2 += vbCrLf
                            End If
                        End If

                        Call BarraProgresso(ProgressBarG, lblPercG, lblInfoG, 1, 0, "")
                    Next

                    If Len(Trim(lstrSQL2)) > 0 Then
                        objAtualizaBancoDados.QUERY_NAME = lstrSQL1 & VB.Left(lstrSQL2, Len(lstrSQL2) - 4)
                        repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
                    End If
                End If
            End With

            ' Both grids are rebuilt after the writes.
            MontaGrande(0)
            MontaGrande(1)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaDeclaracao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a value for the double-quoted SQL literals above. Backslashes are doubled first and
    ''' then double quotes, so `a"b\c` becomes `a""b\\c`; Nothing gives an empty string.
    ''' </summary>
    Private Function EscapaTexto(ByVal astrValor As String) As String
        If astrValor Is Nothing Then Return ""
        Return Replace(Replace(astrValor, "\", "\\"), """", """""")
    End Function

End Class
