' Code for the frmRecMan form that keeps the selected bank name in sync and opens the
' batch-reversal and invoice-value lookup forms. It also reprints invoices paid on a chosen date
' through a chosen bank, and sets up the form on load. Reprinting reads the bank combo filled in
' frmRecMan_Load, whose ItemData holds ban_id. It may first show a manual-reprint dialog, then
' rebuilds mfgReimprimir from a query and passes the row count and total to Imprime. The
' form-level state iblnReImp, gintIdReimpressaoManual, dt and istrNmBco is shared with the rest of
' the class.
Imports Microsoft.VisualBasic.Compatibility
Imports MSFlexGridLib
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports System.Data
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmRecMan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typing in the combo raises no SelectedIndexChanged, so the handler is forwarded here to
    ''' refresh istrNmBco in both cases.
    ''' </summary>
    Private Sub cmbBancos_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBancos.TextChanged
        cmbBancos_SelectedIndexChanged(cmbBancos, New System.EventArgs())
    End Sub
    Private Sub cmbBancos_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBancos.SelectedIndexChanged
        istrNmBco = VB6.GetItemString(cmbBancos, cmbBancos.SelectedIndex)
    End Sub
    Private Sub cmdEstornaLote_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEstornaLote.Click
        Try
            ' Hands the reversal form this form, the payment date, the bank's ban_id (ItemData)
            ' and its display text before showing it non-modally.
            frmEstornaBaixas.SetaParametros(Me, dtpPagamento.Value, VB6.GetItemData(cmbBancos, cmbBancos.SelectedIndex), VB6.GetItemString(cmbBancos, cmbBancos.SelectedIndex))
            frmEstornaBaixas.Show()

        Catch excep As Exception
            ' Err.Description reports the exception caught just above.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdEstornaLote_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizarValorFatura_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarValorFatura.Click
        Try
            ' The lookup form receives a reference to this form before it is shown non-modally.
            frmLocalizaValorFat.sSetaForm(Me)
            frmLocalizaValorFat.Show()

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizarValorFatura_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdReimprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReimprimir.Click
        Try
            Dim lngFAT, lngValor As Double
            Dim datPagamento, datSuspensao, datVencimento As Date
            Dim strMesAno, strTipPar, strSeloOr As String
            Dim i As Integer
            Dim dblValFaturado As Double
            Dim strSQL As String
            Dim frmReImp As frmReimpressaoManual

            i = 0
            dblValFaturado = 0
            ' iblnReImp marks reprint mode and is cleared again on load. gintIdReimpressaoManual
            ' is reset so the date/bank query below is used unless it becomes non-zero while the
            ' dialog is open.
            iblnReImp = True
            gintIdReimpressaoManual = 0

            Dim TestaReimpressaoManual As String
            TestaReimpressaoManual = GetConfig("REIMPRESSAO.MANUAL", Nothing, Nothing, "")

            ' Only the exact config value "SIM" enables the manual reprint dialog, so any other
            ' value or an empty one skips it.
            If TestaReimpressaoManual = "SIM" Then
                frmReImp = New frmReimpressaoManual(VB6.GetItemData(cmbBancos, cmbBancos.SelectedIndex), CDate(VB6.Format(dtpPagamento.Value, "yyyy-MM-dd")), cmbBancos.Text)
                ' The dialog is modal, so the branch below reads gintIdReimpressaoManual only
                ' after it closes.
                frmReImp.ShowDialog(Me)
            End If

            ' Rebuilds the target grid the same way as at load before new rows are appended.
            MontaGrid(mfgReimprimir)
            '
            strSQL = ""
            strSQL = strSQL & "SELECT `nf`.`zona`,     " & vbNewLine
            strSQL = strSQL & "       `nf`.`livro`,    " & vbNewLine
            strSQL = strSQL & "       `nf`.`conta`,    " & vbNewLine
            strSQL = strSQL & "       `nf`.`ta`,       " & vbNewLine
            strSQL = strSQL & "       `nf`.`flgst`,    " & vbNewLine
            strSQL = strSQL & "       `nf`.`datapag`,  " & vbNewLine
            strSQL = strSQL & "       `nf`.`datast`,   " & vbNewLine
            strSQL = strSQL & "       `nf`.`datavenc`, " & vbNewLine
            strSQL = strSQL & "       `nf`.`cons_id`,  " & vbNewLine
            strSQL = strSQL & "       `nf`.`unid_id`,  " & vbNewLine
            strSQL = strSQL & "       `nf`.`numnf`,    " & vbNewLine
            strSQL = strSQL & "       `nf`.`mesano`,   " & vbNewLine
            strSQL = strSQL & "       `nf`.`banarrec`, " & vbNewLine
            strSQL = strSQL & "       `nf`.`valorliq`, " & vbNewLine
            strSQL = strSQL & "       `nf`.`valortot`,  " & vbNewLine
            strSQL = strSQL & "       `nf`.`motivopgto` " & vbNewLine

            ' A zero id selects every invoice with status 'P' and a non-null motivopgto for the
            ' date and bank. A non-zero id keeps only invoices joined to reimpressaobaixamanual
            ' rows with that index_impressao.
            If gintIdReimpressaoManual = 0 Then
                strSQL = strSQL & "  FROM `nf` " & vbNewLine
                strSQL = strSQL & " WHERE `nf`.`datapag` = '" & VB6.Format(dtpPagamento.Value, "yyyy-MM-dd") & "' " & vbNewLine
                ' The bank filter uses the combo's ItemData (ban_id), not its text. The leading
                ' spaces keep clauses apart where no line break is added.
                strSQL = strSQL & "   AND `nf`.`banarrec` = '" & VB6.GetItemData(cmbBancos, cmbBancos.SelectedIndex) & "' "
                strSQL = strSQL & "   AND `nf`.`motivopgto` IS NOT NULL "
                strSQL = strSQL & "   AND `nf`.`flgst` = 'P' "

                ' A numeric invoice number narrows the query to that invoice and month/year.
                ' Backslashes and quotes in the month/year are doubled so the literal stays
                ' closed.
                If IsNumeric(txtFatura.Text) Then
                    strSQL = strSQL & "   AND `nf`.`numnf` = " & CDbl(txtFatura.Text)
                    strSQL = strSQL & "   AND `nf`.`mesano` = '" & txtMesAno.Text.Replace("\", "\\").Replace("'", "''") & "' "
                End If
            Else
                strSQL = strSQL & "  FROM nf INNER JOIN reimpressaobaixamanual rm on(nf.numnf = rm.nf) " & vbNewLine
                strSQL = strSQL & " WHERE `nf`.`datapag` = '" & VB6.Format(dtpPagamento.Value, "yyyy-MM-dd") & "' " & vbNewLine
                strSQL = strSQL & "   AND `nf`.`banarrec` = '" & VB6.GetItemData(cmbBancos, cmbBancos.SelectedIndex) & "' "
                strSQL = strSQL & "   AND `rm`.`index_impressao` = " & gintIdReimpressaoManual & " "
            End If

            objAtualizaBancoDados.QUERY_NAME = strSQL

            ' The result is kept in the form-level dt table.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                For Each row As DataRow In dt.Rows
                    ' Null columns fall back to empty text, date 1900-01-01 or zero, so one
                    ' incomplete row does not abort the whole reprint.
                    strTipPar = IIf(IsDBNull(row("motivopgto")), "", row("motivopgto"))
                    ' Joins zona, livro and conta with dots, for example 1, 2 and 345 give
                    ' "1.2.345". All-null columns give "..".
                    strSeloOr = CStr(IIf(IsDBNull(row("zona")), "", row("zona"))) & "." & CStr(IIf(IsDBNull(row("livro")), "", row("livro"))) & "." & CStr(IIf(IsDBNull(row("conta")), "", row("conta")))

                    datPagamento = CDate(IIf(IsDBNull(row("datapag")), "1900-01-01", row("datapag")))
                    datSuspensao = CDate(IIf(IsDBNull(row("datast")), "1900-01-01", row("datast")))
                    datVencimento = CDate(IIf(IsDBNull(row("datavenc")), "1900-01-01", row("datavenc")))

                    lngFAT = CDbl(IIf(IsDBNull(row("numnf")), 0, row("numnf")))
                    strMesAno = CStr(IIf(IsDBNull(row("mesano")), "", row("mesano")))
                    lngValor = CDbl(IIf(IsDBNull(row("valorliq")), 0, row("valorliq")))

                    ' A net value of zero or less falls back to the total. For example, valorliq 0
                    ' and valortot 150.5 give 150.5.
                    If lngValor <= 0 Then
                        lngValor = CDbl(IIf(IsDBNull(row("valortot")), 0, row("valortot")))
                    End If

                    ' The payment column takes the picker date rather than the row's datapag.
                    ' Every row is added with status "Baixada" and flag "N".
                    AdicionaItensGrid(mfgReimprimir, strTipPar, strMesAno, lngFAT, lngValor, datVencimento, dtpPagamento.Value, strSeloOr, "Baixada", "N", 0, 0)

                    i = i + 1
                    ' i counts rows and dblValFaturado sums the chosen values. For example, rows
                    ' of 100 and 150.5 send i = 2 and 250.5 to Imprime.
                    dblValFaturado = dblValFaturado + lngValor
                Next
                Imprime(mfgReimprimir, i, dblValFaturado)
            Else
                ' An empty result only shows a message, so Imprime is not called.
                MsgBox("Não existe faturas baixadas no dia " & VB6.Format(dtpPagamento.Value, "dd/mm/yyyy") & ", para o banco " & VB6.GetItemString(cmbBancos, cmbBancos.SelectedIndex) & "!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Exit Sub
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdReimprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmRecMan_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Fills the bank combo with banks whose tpmovto is 'D', ordered by nrbco then ban_id,
            ' with ban_id as ItemData. The text pads the bank number to 3 digits and the agency to
            ' 5, for example nrbco 1 and nrag 42 give "001 - 00042 : name".
            Call ModuloGlobal.CarregaTabelaComboBox(cmbBancos, "`bancos`", "CONCAT(RIGHT(CONCAT('000',`nrbco`),3),' - ',RIGHT(CONCAT('00000',`nrag`),5),' : ' , `nmbco`)", "`ban_id`", "`nrbco` ASC, `ban_id` ASC ", "", 0, " `tpmovto` = 'D'")
            MontaGrid(mfgDados)
            MontaGrid(mfgReimprimir)
            SetaCamposRecMan()
            ' Calls the radio handler directly so LigDesCampos sets up the fields, but only if
            ' opbCodBarras starts checked.
            Call opbCodBarras_CheckedChanged(opbCodBarras, New System.EventArgs())
            Call sCriaTabelasAuxiliares()
            iblnReImp = False
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRecMan_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmRecMan_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim KeyChar As Short = Asc(eventArgs.KeyChar)
        Try
            ' The barcode, invoice and month/year boxes go through ControleTecla in mode "N", and
            ' every other control in mode "A".
            Select Case VB6.GetActiveControl().Name

                Case "txtBarra", "txtFatura", "txtMesAno"
                    Call ControleTecla(KeyChar, "N", eventArgs)
                Case Else
                    Call ControleTecla(KeyChar, "A", eventArgs)
            End Select
            ' The possibly changed key code is written back. A zero marks the key as handled, so
            ' it is discarded.
            eventArgs.KeyChar = Chr(KeyChar)
            If (KeyChar = 0) Then
                eventArgs.Handled = True
            End If

        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmRecMan_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub opbCodBarras_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbCodBarras.CheckedChanged
        Try
            ' Reacting only to the button that becomes checked means one switch between the two
            ' options runs LigDesCampos once, not twice.
            If eventSender.Checked Then
                Call LigDesCampos()
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbCodBarras_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub opbFaturas_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbFaturas.CheckedChanged
        Try
            If eventSender.Checked Then
                Call LigDesCampos()
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: opbFaturas_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        Try
            ' ValidaMesAno replaces the text with its result. A blank result counts as invalid,
            ' and focus is sent back to the field.
            txtMesAno.Text = ValidaMesAno(txtMesAno.Text)
            If Len(Trim(txtMesAno.Text)) < 1 Then
                MsgBox("Mês/ano inválidos!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Mensagem do Sistema")
                txtMesAno.Focus()
            End If
        Catch excep As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
