' Lets the user move the invoices listed in the mfgDados grid into the 'R' status of the nf table,
' or return them from it, and manages the form's filter inputs. MontaGrade resets the grid to a
' header row and zeroes the counters. LancaPDD and RetornaPDD each walk the grid's data rows,
' build one UPDATE per row, then empty the grid. Text values that go into SQL pass through
' LiteralSql and TextoSql, which RetornaNomeConsumidor also uses to look up a consumer's name and
' status. DesLigBotoes switches the controls as a group, and the paired KeyPress, Enter and Leave
' handlers keep the limit boxes to digits shown as three-digit values.
Imports AxMSFlexGridLib
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE


Partial Friend Class FrmPDD
    Inherits System.Windows.Forms.Form

#Region "Início de Variáveis públicas"
#End Region

    ''' <summary>
    ''' Enter is passed to TabEnter. Backspace (8) and the digits 0 to 9 (codes 48 to 57) go through
    ''' unchanged. Any other key becomes Chr(0) and is marked handled, so typing 'a', '-' or ','
    ''' leaves the box as it was.
    ''' </summary>
    Private Sub txtLimiteResidencialBxRenda_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteResidencialBxRenda.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pads the value to at least three digits when focus leaves, so "7" becomes "007" and "45"
    ''' becomes "045". Four or more digits are kept whole, because "0" is a minimum-digit
    ''' placeholder.
    ''' </summary>
    Private Sub txtLimiteResidencialBxRenda_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencialBxRenda.Leave
        With txtLimiteResidencialBxRenda
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub

    ''' <summary>
    ''' Selects the whole value on entry, so the first digit typed replaces it instead of being
    ''' appended to the padded text.
    ''' </summary>
    Private Sub txtLimiteRural_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteRural.Enter
        With txtLimiteRural
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter as txtLimiteResidencialBxRenda_KeyPress.
    ''' </summary>
    Private Sub txtLimiteRural_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteRural.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLimiteRural_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteRural.Leave
        With txtLimiteRural
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub

    Private Sub txtLimiteServicoPublico_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteServicoPublico.Enter
        With txtLimiteServicoPublico
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter as the other limit boxes.
    ''' </summary>
    Private Sub txtLimiteServicoPublico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteServicoPublico.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtLimiteServicoPublico_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteServicoPublico.Leave
        With txtLimiteServicoPublico
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub

    Private Sub txtResTol_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResTol.Enter
        With txtResTol
            .SelectionStart = 0
            .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter as the limit boxes, so the tolerance can only hold a non-negative
    ''' whole number.
    ''' </summary>
    Private Sub txtResTol_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtResTol.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If

        eventArgs.KeyChar = Chr(KeyAscii)

        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtResTol_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtResTol.Leave
        With txtResTol
            ' A blank box is set to "0" first, so it always leaves as at least "000" and is never
            ' empty.
            If Len(Trim(.Text)) = 0 Then
                .Text = "0"
            End If
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub

    ''' <summary>
    ''' Brings the grid back to a single header row with fixed column titles, widths and alignments,
    ''' and zeroes the three invoice counters.
    ''' </summary>
    Private Sub MontaGrade()
        Try
            lblQtdeFaturas.Text = CStr(0)
            lblQtdeFaturasJudice.Text = CStr(0)
            lblQtdeFaturasTotal.Text = CStr(0)

            With mfgDados
                .Rows = 1
                .Clear()
                ' Redraw stays off while the 13 headers and widths are set, so the grid repaints
                ' once instead of once per change.
                .Redraw = False
                .set_TextMatrix(0, 0, "Tolerância")
                .set_TextMatrix(0, 1, "Ordem")
                .set_TextMatrix(0, 2, "Classe")
                .set_TextMatrix(0, 3, "NF Num")
                .set_TextMatrix(0, 4, "Mes/Ano")
                .set_TextMatrix(0, 5, "Z")
                .set_TextMatrix(0, 6, "L")
                .set_TextMatrix(0, 7, "C")
                .set_TextMatrix(0, 8, "Consumidor")
                .set_TextMatrix(0, 9, "Vencimento")
                .set_TextMatrix(0, 10, "Dias")
                .set_TextMatrix(0, 11, "Valor")
                .set_TextMatrix(0, 12, "Flag Situação NF")

                ' A width of 0 hides a column while keeping its data. Columns 0, 1 and 12 are
                ' hidden this way, and LancaPDD later reads column 12 as the invoice's situation
                ' flag.
                .set_ColWidth(0, 0)
                .set_ColWidth(1, 0)
                .set_ColWidth(2, 1600)
                .set_ColWidth(3, 750)
                .set_ColWidth(4, 700)
                .set_ColWidth(5, 370)
                .set_ColWidth(6, 270)
                .set_ColWidth(7, 650)
                .set_ColWidth(8, 4500)
                .set_ColWidth(9, 1000)
                .set_ColWidth(10, 500)
                .set_ColWidth(11, 1000)
                .set_ColWidth(12, 0)

                .set_ColAlignment(2, 1) 'ESQUERDA
                .set_ColAlignment(5, 3)
                .set_ColAlignment(6, 3)
                .set_ColAlignment(7, 3)
                .set_ColAlignment(9, 3)
                ' Alignment 7 right-aligns the Valor column. Columns 5, 6, 7 and 9 get alignment
                ' 3, and the consumer class stays left-aligned.
                .set_ColAlignment(11, 7)

                .Redraw = True
            End With
            ' Processes pending messages so the emptied grid and zeroed labels paint before the
            ' caller moves on.
            System.Windows.Forms.Application.DoEvents()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the consumer name for a unit and returns its situation through the ByRef parameter.
    ''' The lookup tries uc_faturamento first and falls back to the consum table by consumer id.
    ''' </summary>
    Private Function RetornaNomeConsumidor(ByVal astrZona As String, _
                                           ByVal astrLivro As String, _
                                           ByVal astrConta As String, _
                                           ByVal alngUnidId As Integer, _
                                           ByVal alngConsId As Integer, _
                                           ByVal astrGrupo As String, _
                                           Optional ByRef astrSituacao As String = "") As String

        Try
            Dim lstrNomeConsumidor As String
            Dim lstrQuery As String

            ' "L" is the situation the caller gets when no uc_faturamento row matches, or when the
            ' row's situacao is NULL.
            astrSituacao = "L"
            lstrNomeConsumidor = ""
            lstrQuery = ""

            lstrQuery = lstrQuery & "SELECT `unid_id`, `zona`, `livro`, `conta`, `nome`, `situacao` " & vbNewLine
            lstrQuery = lstrQuery & "  FROM `uc_faturamento` " & vbNewLine
            ' The two ids are integers and are concatenated directly. zona, livro and conta go
            ' through LiteralSql, so digit-only codes compare as numbers and any other code
            ' compares as a quoted string.
            lstrQuery = lstrQuery & " WHERE `id` = " & alngUnidId & vbNewLine
            lstrQuery = lstrQuery & "   AND `cons_id` = " & alngConsId

            lstrQuery = lstrQuery & "   AND `zona`    = " & LiteralSql(astrZona)
            lstrQuery = lstrQuery & "   AND `livro`   = " & LiteralSql(astrLivro)
            lstrQuery = lstrQuery & "   AND `conta`   = " & LiteralSql(astrConta)

            objAtualizaBancosDados.QUERY_NAME = lstrQuery
            dt = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)

            If dt.Rows.Count > 0 Then
                ' If several rows match, the name and situation of the last row read are the ones
                ' kept.
                For Each linha As DataRow In dt.Rows
                    lstrNomeConsumidor = Trim(IIf(IsDBNull(linha("nome")) = True, "EM BRANCO", linha("nome")))
                    astrSituacao = Trim(IIf(IsDBNull(linha("situacao")) = True, "L", linha("situacao")))
                Next
            End If

            ' The fallback runs when no row matched, and also when the matched name trimmed down
            ' to nothing. A NULL name does not trigger it, because NULL has already become "EM
            ' BRANCO".
            If Len(lstrNomeConsumidor) = 0 Then
                lstrQuery = ""
                lstrQuery = lstrQuery & "SELECT `consreg`, `nome` " & vbNewLine
                lstrQuery = lstrQuery & "  FROM `consum` " & vbNewLine
                lstrQuery = lstrQuery & " WHERE `consreg` = " & alngConsId
                objAtualizaBancosDados.QUERY_NAME = lstrQuery
                dt1 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)

                If dt1.Rows.Count > 0 Then
                    For Each linha As DataRow In dt1.Rows
                        lstrNomeConsumidor = Trim(IIf(IsDBNull(linha("nome")) = True, "EM BRANCO", linha("nome")))
                    Next
                Else
                    ' Neither table knows the consumer, so this fixed text is returned instead of
                    ' an empty string.
                    lstrNomeConsumidor = "NOME NÃO ENCONTRADO"
                End If

            End If

            ' If an exception occurs, a message box is shown and the function returns Nothing,
            ' since its result is never assigned.
            RetornaNomeConsumidor = lstrNomeConsumidor

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaNomeConsumidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Digit-only input is returned bare, so "0042" gives 0042. Anything else is quoted after
    ''' escaping, so "12A" gives '12A' and "O'Neil" gives 'O''Neil'. An empty or Nothing value gives
    ''' ''. A sign or decimal point counts as a non-digit, so "-5" is quoted.
    ''' </summary>
    Private Function LiteralSql(ByVal astrValor As String) As String
        Dim lstrValor As String = If(astrValor, "")
        Dim lblnNumerico As Boolean = lstrValor.Length > 0
        For Each c As Char In lstrValor
            If c < "0"c OrElse c > "9"c Then
                lblnNumerico = False
                Exit For
            End If
        Next
        If lblnNumerico Then Return lstrValor
        Return "'" & TextoSql(lstrValor) & "'"
    End Function
    ''' <summary>
    ''' Doubles backslashes and single quotes, so a\b'c becomes a\\b''c. It returns only the inner
    ''' text, and every caller adds the surrounding quotes itself.
    ''' </summary>
    Private Function TextoSql(ByVal astrValor As String) As String
        Return Replace(Replace(If(astrValor, ""), "\", "\\"), "'", "''")
    End Function
    ''' <summary>
    ''' For each data row of the grid, sets the nf invoice with that number and month/year to status
    ''' 'R'. The same UPDATE records the date chosen in dtpBaixa and the bank shown in the labels.
    ''' </summary>
    Private Sub LancaPDD()
        Try
            Dim i As Integer
            Dim dblNumNF As Double
            Dim strMesAno As String
            Dim lngQtdeReg As Integer
            Dim lstrQuery As String
            Dim lstrSituacao As String

            Me.Cursor = Cursors.WaitCursor

            lngQtdeReg = 0
            With mfgDados
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, "")

                For i = 1 To .Rows - 1
                    ' A non-numeric invoice number becomes 0, and the UPDATE is still issued with
                    ' numnf = 0.
                    dblNumNF = IIf(IsNumeric(.get_TextMatrix(i, 3)) = True, .get_TextMatrix(i, 3), 0)
                    strMesAno = Trim(.get_TextMatrix(i, 4))
                    ' Reads the hidden situation flag from column 12. It is used only to decide
                    ' whether the row is counted.
                    lstrSituacao = .get_TextMatrix(i, 12)
                    lstrQuery = ""

                    lstrQuery = lstrQuery & "UPDATE `nf` " & vbNewLine
                    lstrQuery = lstrQuery & "   SET `flgst`    = 'R', " & vbNewLine
                    lstrQuery = lstrQuery & "       `datapag`  = '" & VB6.Format(dtpBaixa.Value, "yyyy-MM-dd") & "', " & vbNewLine
                    ' The bank code falls back to 0 when the label does not hold a number. The
                    ' bank name is trimmed and escaped before it is quoted.
                    lstrQuery = lstrQuery & "       `banarrec` =  " & CInt(IIf(IsNumeric(lblCodigoBanco.Text) = True, lblCodigoBanco.Text, 0)) & ", " & vbNewLine
                    lstrQuery = lstrQuery & "       `banident` = '" & TextoSql(Trim(lblDescricaoBanco.Text)) & "' " & vbNewLine
                    lstrQuery = lstrQuery & " WHERE `numnf` =  " & dblNumNF & " " & vbNewLine
                    lstrQuery = lstrQuery & "   AND `mesano`= '" & TextoSql(strMesAno) & "' " & vbNewLine
                    ' The NOT IN list is left open here and closed below. Invoices already at 'R',
                    ' 'C' or 'P' are never touched, so running this twice does not overwrite the
                    ' first payment date.
                    lstrQuery = lstrQuery & "   AND `flgst` NOT IN('R','C','P'"

                    ' Unchecked gives NOT IN('R','C','P','J'), which leaves court-held invoices
                    ' alone. Checked gives NOT IN('R','C','P'), so 'J' invoices are moved as well.
                    If chkBaixaJudice.CheckState = CheckState.Unchecked Then
                        lstrQuery = lstrQuery & ",'J') "
                    Else
                        lstrQuery = lstrQuery & ") "
                    End If

                    objExecAtualizaBancosDados.QUERY_NAME = lstrQuery
                    repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

                    ' The tally comes from the grid flag and the checkbox, not from the rows the
                    ' UPDATE changed. For example, a row flagged "J" with the box unchecked is not
                    ' counted, which matches the filter that skips it.
                    If lstrSituacao <> "J" Or chkBaixaJudice.CheckState = 1 Then
                        lngQtdeReg = lngQtdeReg + 1
                    End If
                    ' The progress bar is first set up with the number of data rows, then called
                    ' once per row after its UPDATE.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next 'i
                MsgBox(lngQtdeReg & " notas fiscais transportadas para reserva com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

                ' Emptying the grid leaves nothing for a second click to post again. With Rows at
                ' 1, DesLigBotoes keeps Imprimir, Registrar and Retirar disabled.
                .Clear()
                .Rows = 1

            End With
            Me.Cursor = Cursors.Default

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LancaPDD" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reverses LancaPDD for the listed rows. Only invoices still at 'R' are reset: their status is
    ''' cleared, the payment date is set to '0000-00-00', and banarrec is restored from the table's
    ''' own banco_fatur column.
    ''' </summary>
    Private Sub RetornaPDD()
        Try
            Dim i As Integer
            Dim dblNumNF As Double
            Dim strMesAno As String
            Dim lngQtdeReg As Integer
            Dim lstrQuery As String

            Me.Cursor = Cursors.WaitCursor
            lngQtdeReg = 0
            With mfgDados
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, .Rows - 1, "")

                For i = 1 To .Rows - 1
                    dblNumNF = IIf(IsNumeric(.get_TextMatrix(i, 3)) = True, .get_TextMatrix(i, 3), 0)
                    strMesAno = Trim(.get_TextMatrix(i, 4))

                    ' Rows whose number is 0 or non-numeric are skipped and not counted.
                    If dblNumNF > 0 Then
                        lstrQuery = ""

                        lstrQuery = lstrQuery & "UPDATE `nf` " & vbNewLine
                        lstrQuery = lstrQuery & "   SET `flgst`    = '', " & vbNewLine
                        lstrQuery = lstrQuery & "       `datapag`  = '0000-00-00', " & vbNewLine
                        lstrQuery = lstrQuery & "       `banarrec` = (banco_fatur + 0) " & vbNewLine
                        lstrQuery = lstrQuery & " WHERE `numnf`  = " & dblNumNF & " " & vbNewLine
                        lstrQuery = lstrQuery & "   AND `mesano` = '" & TextoSql(strMesAno) & "' " & vbNewLine
                        ' Matching only 'R' means invoices at any other status are left as they
                        ' are, even when they appear in the grid.
                        lstrQuery = lstrQuery & "   AND `flgst`  = 'R' "
                        objExecAtualizaBancosDados.QUERY_NAME = lstrQuery
                        repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)
                        ' A row is counted once its UPDATE is issued, whether or not any invoice
                        ' was still at 'R'.
                        lngQtdeReg = lngQtdeReg + 1
                    End If
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next 'i
                MsgBox(lngQtdeReg & " notas fiscais retornadas da reserva com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
                .Clear()
                .Rows = 1

            End With
            Me.Cursor = Cursors.Default

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaPDD" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Passing False greys out every action button and filter input, and passing True enables them
    ''' again, with two exceptions. Buttons that need grid data stay off while the grid has only its
    ''' header row. Each limit box follows its class checkbox.
    ''' </summary>
    Private Sub DesLigBotoes(ByVal ablnModo As Boolean)
        Try
            ''Botões de Ação
            With cmdAnalisar
                .Enabled = ablnModo
            End With

            cmdFechar.Enabled = ablnModo
            ' Imprimir, Registrar and Retirar need at least one data row. With Rows = 1 they stay
            ' disabled even when ablnModo is True.
            cmdImprimir.Enabled = IIf(mfgDados.Rows > 1, ablnModo, False)
            cmdRegistrar.Enabled = IIf(mfgDados.Rows > 1, ablnModo, False)
            cmdRetirar.Enabled = IIf(mfgDados.Rows > 1, ablnModo, False)

            ''Botões de Opção para Seleção de Causas
            With dtpBase
                .Enabled = ablnModo
            End With

            With cmbOpcao
                .Enabled = ablnModo
            End With

            With txtResTol
                .Enabled = ablnModo
                ' The background follows the enabled state, so a disabled box shows the control
                ' colour instead of the white input colour.
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With chkComercial
                .Enabled = ablnModo
            End With

            With chkConsumoProprio
                .Enabled = ablnModo
            End With

            With chkIluminacaoPublica
                .Enabled = ablnModo
            End With

            With chkIndustrial
                .Enabled = ablnModo
            End With

            With chkJudice
                .Enabled = ablnModo
            End With

            With chkPoderPublico
                .Enabled = ablnModo
            End With

            With chkResidencial
                .Enabled = ablnModo
            End With

            With chkResidencialBxRenda
                .Enabled = ablnModo
            End With

            With chkRural
                .Enabled = ablnModo
            End With

            With chkServicoPublico
                .Enabled = ablnModo
            End With

            With chkLigados
                .Enabled = ablnModo
            End With

            With chkDesativados
                .Enabled = ablnModo
            End With

            With chkDesligados
                .Enabled = ablnModo
            End With

            With chkCortados
                .Enabled = ablnModo
            End With

            With txtLimiteComercial
                ' A limit box is editable only when its checkbox is enabled and ticked (CheckState
                ' 1 is Checked). With ablnModo False, every limit box is therefore greyed out
                ' whatever its tick state. With True, only the ticked classes open up.
                .Enabled = chkComercial.Enabled And chkComercial.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimiteConsumoProprio
                .Enabled = chkConsumoProprio.Enabled And chkConsumoProprio.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimiteIluminacaoPublica
                .Enabled = chkIluminacaoPublica.Enabled And chkIluminacaoPublica.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimiteIndustrial
                .Enabled = chkIndustrial.Enabled And chkIndustrial.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimitePoderPublico
                .Enabled = chkPoderPublico.Enabled And chkPoderPublico.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimiteResidencial
                .Enabled = chkResidencial.Enabled And chkResidencial.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimiteResidencialBxRenda
                .Enabled = chkResidencialBxRenda.Enabled And chkResidencialBxRenda.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimiteRural
                .Enabled = chkRural.Enabled And chkRural.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            With txtLimiteServicoPublico
                .Enabled = chkServicoPublico.Enabled And chkServicoPublico.CheckState = 1
                .BackColor = IIf(.Enabled = True, SystemColors.Window, SystemColors.Control)
            End With

            ' Lets the enabled states and colours repaint right away, before any long-running work
            ' that follows the call blocks the UI thread.
            Application.DoEvents()

        Catch excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: DesLigBotoes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
