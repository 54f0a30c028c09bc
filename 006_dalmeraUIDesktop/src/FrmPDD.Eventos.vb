' Event handlers for a form built around the grid mfgDados, whose rows hold invoices (class, zone,
' book, account, name, due date, days, value). Printing copies every grid row into
' AUX_RESERVA_PDD, asks the database for per-class totals into AUX_RESERVA_PDDTOT, then runs the
' report rptRelReservaPDD. Registering calls LancaPDD or RetornaPDD depending on cmbOpcao, after
' confirmations. Removing deletes the selected row and adjusts the count labels. Load parses the
' "pdd.limites" setting into nine three-digit boxes and reads the first bank whose name contains
' RESERVA. All SQL goes through the shared objects: objExecAtualizaBancosDados for statements, and
' objAtualizaBancosDados for queries returning into the field dt.
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class FrmPDD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Me.Close raises FormClosed, whose handler below drops the AUX_RESERVA_PDD work table.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Printing still runs when the grid has only its header row; in that case both work tables are
    ''' left empty, because they are cleared before the row check.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Dim i As Integer, j As Integer
        Dim sCriterio As String
        Dim sNomeCliente As String, sClasse As String, sZona As String, sLivro As String, sConta As String
        Dim dtVencimento As Date
        Dim iDias As Integer
        Dim dValor As Double
        Dim iMenosTolerancia As Integer
        Dim sTolerancia As String
        Dim iTolerancia As Integer
        Dim j_iDias(20) As String
        Dim j_dVal(20) As Double
        Dim j_iQtd(20) As Integer
        Dim S As String
        Dim I_dias As Integer
        Dim sqldelete As String
        Dim sql As String
        Dim dr As DataRow
        Dim iTotal As Integer
        Dim iVariavelAux As Integer
        Dim iLinhaAtual As Integer 'linha corrente da grid
        Dim sClasse_lanca As String

        Try
            sqldelete = ""
            ' Both tables are emptied first so the report holds only the current grid; rows left
            ' from an earlier print would otherwise be added into the class totals again.
            sqldelete = "DELETE FROM AUX_RESERVA_PDD"
            objExecAtualizaBancosDados.QUERY_NAME = sqldelete
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

            sqldelete = ""
            sqldelete = "DELETE FROM AUX_RESERVA_PDDTOT"
            objExecAtualizaBancosDados.QUERY_NAME = sqldelete
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

            ' Row 0 of the grid is the header, so Rows > 1 means at least one invoice row exists.
            If mfgDados.Rows > 1 Then

                'zera os valores do vetor que totalizam os dados da grid
                For i = 0 To 20
                    j_iDias(i) = "0"
                    j_dVal(i) = 0  'inicializa valor do total da classe
                    j_iQtd(i) = 0 'inicializa variavel com a quantidade de consumidores da classe
                Next i

                ' The heading uses only the first data row: column 2 is the class and column 0 is
                ' the tolerance days. For example, class RES with 090 gives "Cons. da classe RES
                ' venc. a mais de 090 dias".
                istrClasseCabec = "Cons. da classe " & mfgDados.TextMatrix(1, 2) & " venc. a mais de " & mfgDados.TextMatrix(1, 0) & " dias"
                sTolerancia = istrClasseCabec

                ' The progress range is 0 to Rows - 1, which is the number of data rows.
                ' BarraProgresso is called again once after each inserted row.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, mfgDados.Rows - 1, "Impressão dos dados contidos na Grid")
                With Me.mfgDados
                    For i = 1 To .Rows - 1
                        ' Column map: 0 tolerance days, 2 class, 5 zone, 6 book, 7 account, 8
                        ' name, 9 due date, 10 days, 11 value. If CInt, CDate or CDbl meets text
                        ' it cannot convert, control jumps to the Catch, leaving the rows inserted
                        ' so far in the table.
                        iVariavelAux = CInt(.TextMatrix(i, 0))
                        sClasse = .TextMatrix(i, 2)
                        S = .TextMatrix(i, 4)
                        sZona = .TextMatrix(i, 5)
                        sLivro = .TextMatrix(i, 6)
                        sConta = .TextMatrix(i, 7)
                        ' Names are cut to their first 40 characters; shorter names pass
                        ' unchanged.
                        sNomeCliente = Strings.Left(.TextMatrix(i, 8), 40)
                        dtVencimento = CDate(.TextMatrix(i, 9))
                        iDias = CInt(.TextMatrix(i, 10))
                        dValor = CDbl(.TextMatrix(i, 11))

                        ' The statement uses the INSERT ... SET form. Each text value has
                        ' backslashes doubled and then single quotes doubled so it stays inside
                        ' its quoted literal, e.g. O'Neil is written as O''Neil.
                        sql = "INSERT INTO AUX_RESERVA_PDD SET "
                        sql = sql & "CLASSE = '" & Replace(Replace(sClasse, "\", "\\"), "'", "''") & "' ,"
                        sql = sql & "ZONA = '" & Replace(Replace(sZona, "\", "\\"), "'", "''") & "',"
                        sql = sql & "LIVRO = '" & Replace(Replace(sLivro, "\", "\\"), "'", "''") & "',"
                        sql = sql & "CONTA = '" & Replace(Replace(sConta, "\", "\\"), "'", "''") & "',"
                        sql = sql & "NOME = '" & Replace(Replace(sNomeCliente, "\", "\\"), "'", "''") & "',"
                        ' The date and the two integers are turned into text by VB string
                        ' conversion under the current culture.
                        sql = sql & "VENCIMENTO = '" & dtVencimento & "',"
                        sql = sql & "DIAS = '" & iDias & "',"
                        sql = sql & "TOLERANCIA = '" & iVariavelAux & "',"
                        ' VALOR is written unquoted. dValor is converted to text, dots are removed
                        ' and the comma becomes a point, so a value shown as 1234,56 is sent as
                        ' 1234.56.
                        sql = sql & "VALOR = " & Replace(Replace(dValor, ".", ""), ",", ".") & ""

                        objExecAtualizaBancosDados.QUERY_NAME = sql
                        repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next i
                End With

                ' The database builds the totals from the rows just inserted, giving one row per
                ' distinct CLASSE with its invoice count and summed VALOR.
                sql = "SELECT classe, SUM(valor) AS valor , COUNT(*) AS qtde FROM AUX_RESERVA_PDD group by classe"

                objAtualizaBancosDados.QUERY_NAME = sql
                dt = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)
                If dt.Rows.Count > 0 Then
                    For Each dr In dt.Rows
                        sql = "INSERT INTO AUX_RESERVA_PDDTOT SET "
                        sql = sql & "CLASSE = '" & Replace(Replace(dr.Item("classe").ToString(), "\", "\\"), "'", "''") & "' ,"
                        sql = sql & "QTDE = '" & dr.Item("qtde") & "',"
                        ' The summed value goes through the same dot-removal and comma-to-point
                        ' conversion as the detail rows.
                        sql = sql & "VALOR = " & Replace(Replace(dr.Item("valor"), ".", ""), ",", ".") & ""
                        objExecAtualizaBancosDados.QUERY_NAME = sql
                        repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)
                    Next
                End If
            End If

            'solicita impressao
            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            Call lPrint("rptRelReservaPDD")

        Catch ex As Exception
            ' Any failure, including a bad conversion or a failed statement, is shown with
            ' Err.Description and the routine name.
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The action is chosen by cmbOpcao: index 0 runs LancaPDD and index 1 runs RetornaPDD, each
    ''' only after a Yes answer. DesLigBotoes(False) runs first and DesLigBotoes(True) runs
    ''' afterwards.
    ''' </summary>
    Private Sub cmdRegistrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegistrar.Click
        Dim bRetorno As Boolean
        Try
            ' bRetorno starts True, so only a No to the zero-tolerance question makes it False.
            ' That later skips LancaPDD and returns focus to txtResTol.
            bRetorno = True
            Call DesLigBotoes(False)
            ' Label text that is not numeric counts as 0, so an empty label gives no conversion
            ' error. Work proceeds when lblQtdeFaturas is positive, or when chkBaixaJudice is
            ' checked even with a zero count.
            If CInt(IIf(IsNumeric(lblQtdeFaturas.Text), lblQtdeFaturas.Text, 0)) > 0 Or Me.chkBaixaJudice.CheckState = CheckState.Checked Then
                'Testa se registra ou retorna reserva
                If Me.cmbOpcao.SelectedIndex = 0 Then
                    ' With chkBaixaJudice checked, the prompt shows lblQtdeFaturasJudice plus
                    ' lblQtdeFaturas, e.g. 3 + 1200 formatted as 1,203 under the culture's
                    ' separator; otherwise it shows lblQtdeFaturas alone. DefaultButton2 makes No
                    ' the default, so pressing Enter does not proceed.
                    If MsgBox("Deseja realmente transportar os " & IIf(chkBaixaJudice.CheckState = CheckState.Checked, VB6.Format(CInt(IIf(IsNumeric(lblQtdeFaturasJudice.Text), lblQtdeFaturasJudice.Text, 0)) + CInt(IIf(IsNumeric(lblQtdeFaturas.Text), lblQtdeFaturas.Text, 0)), "#,##0"), VB6.Format(lblQtdeFaturas.Text, "#,##0")) & " registros de nota fiscal para reserva, com data da baixa em " & VB6.Format(Me.dtpBase.Value, "dd/mm/yyyy") & "?", CInt(MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2), "Mensagem do Sistema") = CInt(MsgBoxResult.Yes) Then
                        'Testa tolerancia para o registro da reserva, pode estar em branco mas deve ser sim uma informacao intencional
                        If CInt(IIf(IsNumeric(Me.txtResTol.Text), Me.txtResTol.Text, 0)) = 0 Then
                            ' A zero or non-numeric txtResTol has to be confirmed explicitly;
                            ' answering No sets bRetorno to False.
                            bRetorno = CInt(MsgBox("Você não informou a quantidade de dias a mais de tolerância!" & vbNewLine & "Deseja continuar mesmo assim?", CInt(MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2), "Mensagem do Sistema")) = CInt(MsgBoxResult.Yes)
                        End If
                        If bRetorno = True Then
                            ' LancaPDD runs on the UI thread, so lblInfo is refreshed by hand
                            ' before and after the call to show the status while the form is busy.
                            lblInfo.Text = " Transportando Faturas para Reserva.."
                            Call lblInfo.Refresh()
                            Call LancaPDD()
                            lblInfo.Text = " Pronto...!"
                            Call lblInfo.Refresh()
                        End If
                    End If
                ElseIf Me.cmbOpcao.SelectedIndex = 1 Then
                    ' Returning from the reserve asks only this one question; there is no
                    ' tolerance check as in option 0.
                    If MsgBox("Deseja realmente Retornar todos estes registros da Reserva?", CInt(MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2), "Mensagem do Sistema") = CInt(MsgBoxResult.Yes) Then
                        lblInfo.Text = " Retornando Faturas da Reserva.."
                        Call lblInfo.Refresh()
                        Call RetornaPDD()
                        lblInfo.Text = " Pronto...!"
                        Call lblInfo.Refresh()
                    End If
                End If
            Else
                ' This runs when the invoice count is zero or not numeric and chkBaixaJudice is
                ' unchecked. The message includes the text of the selected cmbOpcao item.
                MsgBox("Não existe nostas fiscais para " & VB6.GetItemString(Me.cmbOpcao, Me.cmbOpcao.SelectedIndex) & "!", CInt(MsgBoxStyle.Information), "Mensagem do Sistema")
            End If
            ' This is reached only when no exception was raised; the Catch shows the error without
            ' calling DesLigBotoes(True).
            Call DesLigBotoes(True)
            If bRetorno = False Then Call txtResTol.Focus()
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdRegistrar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The selected row's column 12 decides which counter drops by one: "J" lowers
    ''' lblQtdeFaturasJudice, and any other value lowers lblQtdeFaturas. Neither counter goes below
    ''' zero, and a non-numeric label counts as 0.
    ''' </summary>
    Private Sub cmdRetirar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRetirar.Click
        Try
            With Me.mfgDados
                ' RowSel 0 is the header, so nothing is removed when the header is selected,
                ' though lblQtdeFaturasTotal is still recomputed.
                If .RowSel > 0 Then

                    If Me.mfgDados.TextMatrix(.RowSel, 12) = "J" Then
                        If CInt(IIf(IsNumeric(Me.lblQtdeFaturasJudice.Text), Me.lblQtdeFaturasJudice.Text, 0)) > 0 Then
                            Me.lblQtdeFaturasJudice.Text = CInt(IIf(IsNumeric(Me.lblQtdeFaturasJudice.Text), Me.lblQtdeFaturasJudice.Text, 0)) - 1
                        End If
                    Else
                        If CInt(IIf(IsNumeric(Me.lblQtdeFaturas.Text), Me.lblQtdeFaturas.Text, 0)) > 0 Then
                            Me.lblQtdeFaturas.Text = CInt(IIf(IsNumeric(Me.lblQtdeFaturas.Text), Me.lblQtdeFaturas.Text, 0)) - 1
                        End If
                    End If
                    ' With only the header plus one data row, setting Rows to 1 clears that row
                    ' and keeps the header, instead of calling RemoveItem.
                    If .Rows > 2 Then
                        .RemoveItem((.RowSel))
                    Else
                        .Rows = 1
                    End If
                End If
                ' The total shown is the data row count, i.e. Rows minus the header.
                Me.lblQtdeFaturasTotal.Text = .Rows - 1
            End With
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdRetirar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Esc (27) runs the close handler, and the Enter (13) branch does nothing. Nothing here
    ''' changes KeyAscii, so Handled is set only when the typed character is itself the null
    ''' character.
    ''' </summary>
    Private Sub FrmPDD_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii = 27 Then 'esc
                Call cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then 'enter
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmPDD_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Load order: sCriaTabelaAuxiliar runs before anything else, then the tolerance box is reset,
    ''' the option combo is filled, stored limits are applied, dates are set, buttons are enabled,
    ''' MontaGrade runs, and finally the reserve bank is looked up.
    ''' </summary>
    Private Sub FrmPDD_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lRetorno As String
        Dim iInicio As Short
        Dim sql As String
        Dim dr As DataRow
        Try
            sCriaTabelaAuxiliar()
            ' The three-digit form "000" matches the "000" format the limit boxes apply on Leave.
            txtResTol.Text = "000" 'zera tolerancia a mais (valor de dias)
            'configura ciombo para opção de realizar reserva
            With Me.cmbOpcao
                .Items.Add(("Transportar Consumidores p/ Reserva"))
                .Items.Add(("Retornar Consumidores da Reserva"))
                .SelectedIndex = 0
            End With
            'carrega no form os valores que foram configurados em pdd
            lRetorno = Trim(GetConfig("pdd.limites", Nothing, Nothing, ""))
            ' An empty result or "-1" leaves every limit box as it is.
            If lRetorno <> "" And lRetorno <> "-1" Then
                ' Each limit is the 3 characters at iInicio, after which iInicio moves just past
                ' the next ";". For "030;060;090", Residencial gets 030, iInicio becomes 5, and
                ' Industrial gets 060. Longer fields are cut to 3 characters. When no ";" follows,
                ' InStr returns 0 and iInicio resets to 1: with "030;060", Comercial gets 030
                ' again.
                iInicio = 1
                txtLimiteResidencial.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimiteIndustrial.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimiteComercial.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimiteRural.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimitePoderPublico.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimiteIluminacaoPublica.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimiteConsumoProprio.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimiteServicoPublico.Text = Mid(lRetorno, iInicio, 3) : iInicio = InStr(iInicio, lRetorno, ";") + 1
                txtLimiteResidencialBxRenda.Text = Mid(lRetorno, iInicio, 3)
            End If

            ' Both date pickers start at the current date and time.
            dtpBase.Value = Now
            dtpBaixa.Value = dtpBase.Value
            Call DesLigBotoes(True)
            Call MontaGrade()

            ' LIMIT 0, 1 returns at most the first bank whose nmbco contains RESERVA, so the loop
            ' below runs once or not at all. With no match, both labels keep their current text.
            sql = ""
            sql = sql & "SELECT * "
            sql = sql & "  FROM bancos "
            sql = sql & " WHERE nmbco LIKE '%RESERVA%' "
            sql = sql & " LIMIT 0, 1"

            objAtualizaBancosDados.QUERY_NAME = sql
            dt = repositorioAtualizaBancosDados.Consultar(objAtualizaBancosDados)
            If dt.Rows.Count > 0 Then
                For Each dr In dt.Rows
                    ' A null ban_id is shown as 0 and a null nmbco as an empty name after the
                    ' leading space.
                    lblCodigoBanco.Text = CInt(IIf(IsDBNull(dr.Item("ban_id")), 0, dr.Item("ban_id")))
                    lblDescricaoBanco.Text = " " & Trim(IIf(IsDBNull(dr.Item("nmbco")), "", dr.Item("nmbco")))
                Next
            End If
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmPDD_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmPDD_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim sql As String

        Try
            sql = ""
            ' IF EXISTS keeps the close from raising an error when the table is already gone. Only
            ' AUX_RESERVA_PDD is dropped here.
            sql = sql & "drop table if exists AUX_RESERVA_PDD"

            objExecAtualizaBancosDados.QUERY_NAME = sql
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancosDados)
        Catch ex As Exception
            Call MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmPDD_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Entering a limit box selects all its text, so the first digit typed replaces the old value.
    ''' </summary>
    Private Sub txtLimiteComercial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteComercial.Enter
        With Me.txtLimiteComercial
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Enter is passed to TabEnter. Backspace (8) and the digits 0 to 9 (48 to 57) pass through.
    ''' Any other key becomes 0 and is marked Handled, so it never reaches the box.
    ''' </summary>
    Private Sub txtLimiteComercial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteComercial.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' On leaving, the text is padded to three digits, e.g. "7" becomes "007", the same width the
    ''' Load parser reads from "pdd.limites".
    ''' </summary>
    Private Sub txtLimiteComercial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteComercial.Leave
        With Me.txtLimiteComercial
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub
    ''' <summary>
    ''' Same select-all-on-entry behaviour as the Comercial box.
    ''' </summary>
    Private Sub txtLimiteConsumoProprio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteConsumoProprio.Enter
        With Me.txtLimiteConsumoProprio
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter as txtLimiteComercial_KeyPress.
    ''' </summary>
    Private Sub txtLimiteConsumoProprio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteConsumoProprio.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Pads to three digits, like the Comercial box.
    ''' </summary>
    Private Sub txtLimiteConsumoProprio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteConsumoProprio.Leave
        With Me.txtLimiteConsumoProprio
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub
    ''' <summary>
    ''' Same select-all-on-entry behaviour as the other limit boxes.
    ''' </summary>
    Private Sub txtLimiteIluminacaoPublica_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteIluminacaoPublica.Enter
        With Me.txtLimiteIluminacaoPublica
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter, with Enter passed to TabEnter.
    ''' </summary>
    Private Sub txtLimiteIluminacaoPublica_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteIluminacaoPublica.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Pads to three digits on leaving.
    ''' </summary>
    Private Sub txtLimiteIluminacaoPublica_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteIluminacaoPublica.Leave
        With Me.txtLimiteIluminacaoPublica
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub
    ''' <summary>
    ''' Same select-all-on-entry behaviour as the other limit boxes.
    ''' </summary>
    Private Sub txtLimiteIndustrial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteIndustrial.Enter
        With Me.txtLimiteIndustrial
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter, with Enter passed to TabEnter.
    ''' </summary>
    Private Sub txtLimiteIndustrial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteIndustrial.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Pads to three digits on leaving.
    ''' </summary>
    Private Sub txtLimiteIndustrial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteIndustrial.Leave
        With Me.txtLimiteIndustrial
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub
    ''' <summary>
    ''' Same select-all-on-entry behaviour as the other limit boxes.
    ''' </summary>
    Private Sub txtLimitePoderPublico_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimitePoderPublico.Enter
        With Me.txtLimitePoderPublico
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter, with Enter passed to TabEnter.
    ''' </summary>
    Private Sub txtLimitePoderPublico_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimitePoderPublico.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Pads to three digits on leaving.
    ''' </summary>
    Private Sub txtLimitePoderPublico_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimitePoderPublico.Leave
        With Me.txtLimitePoderPublico
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub
    ''' <summary>
    ''' Same select-all-on-entry behaviour as the other limit boxes.
    ''' </summary>
    Private Sub txtLimiteResidencial_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencial.Enter
        With Me.txtLimiteResidencial
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With
    End Sub
    ''' <summary>
    ''' Same digit-only filter, with Enter passed to TabEnter.
    ''' </summary>
    Private Sub txtLimiteResidencial_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLimiteResidencial.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            Call TabEnter(KeyAscii, eventArgs)
        ElseIf (KeyAscii <> 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    ''' <summary>
    ''' Pads to three digits on leaving.
    ''' </summary>
    Private Sub txtLimiteResidencial_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencial.Leave
        With Me.txtLimiteResidencial
            .Text = VB6.Format(.Text, "000")
        End With
    End Sub
    ''' <summary>
    ''' Selects all text on entry, like the other eight limit boxes.
    ''' </summary>
    Private Sub txtLimiteResidencialBxRenda_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLimiteResidencialBxRenda.Enter
        With Me.txtLimiteResidencialBxRenda
            .SelectionStart = 0 : .SelectionLength = Len(.Text)
        End With
    End Sub

End Class
