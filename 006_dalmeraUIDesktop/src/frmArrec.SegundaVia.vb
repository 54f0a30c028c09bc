' Manages charging and printing a second copy of an invoice, plus lookup helpers and small UI
' handlers for the frmArrec form. CobraSegundaVia asks the user first. On yes, it reads the
' current fee code and value from codigos and checks taxas for an existing charge for next month
' and the invoice reference. It inserts one only if none exists and a code was found, then always
' prints through ImpSegVia. On no, it opens the reason frame instead. The methods share form
' state: istrGrupo (set by the group option buttons), ilngConsId, ilngUnidId, and the dt/dt2
' tables and query objects, whose QUERY_NAME each method overwrites before running its own query.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Charges the second-copy fee at most once per account, fee code, next-month window and
    ''' reference, then prints. Declining skips both and leaves the user in the reason frame
    ''' instead.
    ''' </summary>
    Private Sub CobraSegundaVia(ByVal adblNumNf As Double, ByVal astrMesAno As String)

        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strFase As String
        Dim strCodTaxa As String
        Dim sValorTaxa As Double
        Dim sDtFim As Date
        Dim dDtIni As Date
        Dim dDtFim As Date
        Dim strSql As String

        Try
            If MsgBox("Deseja cobrar segunda via", MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                ' txtIdent is sliced by fixed positions: characters 1-3 give the zone, 5-6 the
                ' book and 8 onward the account. For example "001-02-000123" yields "001", "02"
                ' and "000123", so the separators at positions 4 and 7 are assumed.
                strZona = Mid(txtIdent.Text, 1, 3)
                strLivro = Mid(txtIdent.Text, 5, 2)
                strConta = Mid(txtIdent.Text, 8)

                ' Formatting and parsing back drops the time part, so the later date arithmetic
                ' works on whole days.
                dDtIni = CDate(VB6.Format(Date.Now(), "dd/mm/yyyy"))
                ' Last day of the current month plus one day gives the first day of next month.
                ' For example, day 15 of month 3 becomes day 31 of month 3, then day 1 of month 4.
                dDtFim = Date.FromOADate(DateSerial(Year(dDtIni), Month(dDtIni), UltimoDiaMes(Month(dDtIni), Year(dDtIni))).ToOADate + 1)

                ' Last day of the month that dDtFim falls in. Together with dDtFim this spans the
                ' whole next month, and that span is stored as the fee's dt_ini and dt_fim.
                sDtFim = DateSerial(Year(dDtFim), Month(dDtFim), UltimoDiaMes(Month(dDtFim), Year(dDtFim)))
                strFase = Strings.Left(txtFase.Text, 1)

                'CODIGOS
                strSql = ""
                strSql = strSql & "  SELECT `codigos`.`valor`, "
                strSql = strSql & "         `codigos`.`num` "
                strSql = strSql & "    FROM `codigos` "
                ' The code's final digit comes from group and phase. Group A always gives 4.
                ' Otherwise phase M gives 1, B gives 2 and anything else gives 3, so group B with
                ' phase "B" queries '9040000062'.
                strSql = strSql & "   WHERE `codigos`.`num` = '904000006" & IIf(UCase(istrGrupo) = "A", 4, IIf(strFase = "M", 1, IIf(strFase = "B", 2, 3))) & "' "
                strSql = strSql & "     AND `codigos`.`datanova` <= '" & VB6.Format(Date.Now(), "yyyy-MM-dd") & "' "
                ' Newest-first ordering, together with the Exit For below, keeps only the tariff
                ' currently in effect. If no row matches, strCodTaxa stays empty and no fee is
                ' inserted.
                strSql = strSql & "ORDER BY `datanova` DESC "

                objAtualizaBancoDados.QUERY_NAME = strSql

                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        ' The value's dot is swapped for a comma before the implicit conversion to
                        ' Double, so the conversion relies on a culture that uses a comma as the
                        ' decimal separator.
                        sValorTaxa = Replace(IIf(IsDBNull(dr.Item("valor")), 0, dr.Item("valor")), ".", ",")
                        strCodTaxa = IIf(IsDBNull(dr.Item("num")), "", dr.Item("num"))
                        Exit For
                    Next
                End If
                dt = Nothing

                'TAXAS 
                strSql = ""
                ' Looks for a fee already charged with the same account, unit, consumer, code and
                ' reference, lying inside next month's window.
                strSql = "SELECT `id`,`zona`,`livro`,`conta`,`cons_id`,`unid_id`,`sit`,`codigo`,`dt_ini`,`dt_fim` "
                strSql = strSql & "  FROM `taxas` "
                strSql = strSql & " WHERE `zona`    = '" & Replace(strZona, "'", "''") & "' "
                strSql = strSql & "   AND `livro`   = '" & Replace(strLivro, "'", "''") & "' "
                strSql = strSql & "   AND `conta`   = '" & Replace(strConta, "'", "''") & "' "
                strSql = strSql & "   AND `unid_id` = " & ilngUnidId & " "
                strSql = strSql & "   AND `cons_id` = " & ilngConsId & " "
                strSql = strSql & "   AND `codigo`  = '" & Replace(strCodTaxa, "'", "''") & "' "
                strSql = strSql & "   AND `dt_ini` >= '" & VB6.Format(dDtFim, "yyyy-MM-dd") & "' "
                strSql = strSql & "   AND `dt_fim` <= '" & VB6.Format(sDtFim, "yyyy-MM-dd") & "' "
                strSql = strSql & "   AND TRIM(`ref`) = '" & Replace(astrMesAno, "'", "''") & "' LIMIT 0, 1"

                objAtualizaBancoDados.QUERY_NAME = strSql

                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt2.Rows.Count > 0 Then
                    MsgBox("Já existe uma taxa de segunda via para esta fatura! Não será cobrando novamente!", MsgBoxStyle.Information, "Mensagem do Sistema")
                ElseIf Len(strCodTaxa) > 0 Then
                    strSql = ""
                    strSql = strSql & "INSERT INTO `taxas` SET " & vbNewLine
                    strSql = strSql & "            `zona`    = '" & Replace(strZona, "'", "''") & "', " & vbNewLine
                    strSql = strSql & "            `livro`   = '" & Replace(strLivro, "'", "''") & "', " & vbNewLine
                    strSql = strSql & "            `conta`   = '" & Replace(strConta, "'", "''") & "', " & vbNewLine
                    strSql = strSql & "            `cons_id` = " & ilngConsId & ", " & vbNewLine
                    strSql = strSql & "            `unid_id` = " & ilngUnidId & ", " & vbNewLine
                    strSql = strSql & "            `codigo`  = '" & Replace(strCodTaxa, "'", "''") & "', " & vbNewLine
                    ' Turns the comma back into a dot so the numeric literal is valid in the SQL
                    ' text.
                    strSql = strSql & "            `valor`   = " & Replace(sValorTaxa, ",", ".") & ", " & vbNewLine
                    strSql = strSql & "            `dt_ini`  = '" & VB6.Format(dDtFim, "yyyy-MM-dd") & "', " & vbNewLine
                    strSql = strSql & "            `dt_fim`  = '" & VB6.Format(sDtFim, "yyyy-MM-dd") & "', " & vbNewLine
                    strSql = strSql & "            `ref`     = '" & Replace(astrMesAno, "'", "''") & "' "
                    objExecAtualizaBancoDados.QUERY_NAME = strSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
                dt2 = Nothing
                ' Printing runs whether the fee was just inserted, already existed or was skipped
                ' for lack of a code.
                Call ImpSegVia(adblNumNf, astrMesAno)

            Else
                ' Centres the reason frame over the form by converting sizes to twips and back.
                ' The tab control and invoice frame are disabled, so input is confined to the
                ' reason frame.
                With fmeMotivo
                    .Left = VB6.TwipsToPixelsX((VB6.PixelsToTwipsX(Width) - VB6.PixelsToTwipsX(.Width)) / 2)
                    .Top = VB6.TwipsToPixelsY((VB6.PixelsToTwipsY(Height) - VB6.PixelsToTwipsY(.Height)) / 2)
                    .Enabled = True
                    .Visible = True
                End With
                SSTab2.Enabled = False
                fmeFaturas.Enabled = False

                txtMotivo.MaxLength = 0
                txtMotivo.Focus()

                ' The invoice number and reference are parked in labels so they remain available
                ' after this method returns.
                lblMotNumNf.Text = adblNumNf
                lblMotMesAno.Text = astrMesAno
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CobraSegundaVia" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a fresh invoice form and generator and prints a single invoice. Only istrGrupo "B"
    ''' (case-insensitive) selects the group B generator; any other value, including an unset one,
    ''' selects group A.
    ''' </summary>
    Private Sub ImpSegVia(ByVal adblNumNf As Double, ByVal astrMesAno As String)

        Dim objFatura As frmImpFaturas = New frmImpFaturas
        Dim AGerarFaturas As classAPIGerarFaturas = New classAPIGerarFaturas

        Try
            AGerarFaturas.frmImpFaturas = objFatura

            If UCase(istrGrupo) = "B" Then
                AGerarFaturas.GeraFaturaGrupoB("FORM", String.Empty, String.Empty, String.Empty, 1, astrMesAno, adblNumNf, 0, "nf", "", "", "", False)
            Else
                AGerarFaturas.GeraFaturaGrupoA("FORM", String.Empty, String.Empty, String.Empty, 1, astrMesAno, adblNumNf, 0, "nf", 0, "", "", "", "", False)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImpSegVia" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the bank's trimmed name, adding " (D) " when tpmovto is "D". A null tpmovto counts
    ''' as "N". If several rows match, the last one wins. With no rows, or after an error, the unset
    ''' result is returned.
    ''' </summary>
    Private Function BuscaNomeBancos(ByVal alngBanId As Integer) As String

        Dim strbanco As String
        Dim strSql As String
        Dim strTipo As String

        Try
            strSql = ""
            strSql = strSql & "SELECT `bancos`.`nmbco`, "
            strSql = strSql & "       `bancos`.`tpmovto` "
            strSql = strSql & "  FROM `bancos` "
            strSql = strSql & " WHERE `bancos`.`ban_id` = " & alngBanId

            objAtualizaBancoDados.QUERY_NAME = strSql

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' IIf evaluates both branches, but only the chosen value is trimmed and kept.
                    strbanco = Trim(IIf(IsDBNull(dr.Item("nmbco")), "", dr.Item("nmbco")))
                    strTipo = Trim(IIf(IsDBNull(dr.Item("tpmovto")), "N", dr.Item("tpmovto")))
                    strbanco = strbanco & IIf(strTipo = "D", " (D) ", "")
                Next
            End If
            dt = Nothing

            BuscaNomeBancos = strbanco
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNomeBancos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns the consumer's name for the given consreg. A null name becomes an empty string, and
    ''' with several rows the last one wins. If an error occurs, the message is shown and the
    ''' function returns without a value.
    ''' </summary>
    Private Function PegaNmConsumidor(ByVal alngConsId As Integer) As String

        Dim SqlText As String

        Try
            SqlText = ""
            SqlText = SqlText & "SELECT `consum`.`nome` "
            SqlText = SqlText & "  FROM `consum` "
            SqlText = SqlText & " WHERE `consum`.`consreg` = " & alngConsId

            objAtualizaBancoDados.QUERY_NAME = SqlText

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    PegaNmConsumidor = IIf(IsDBNull(dr.Item("nome")), "", dr.Item("nome"))
                Next
            Else

                PegaNmConsumidor = ""
            End If
            dt = Nothing

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PegaNmConsumidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Describes the cut-off notice for an invoice and reference. Codes R, E and C map to Emitido,
    ''' Entregue and Cortado, and a null code counts as R. A past deadline overrides the label with
    ''' the days overdue.
    ''' </summary>
    Private Function BuscaSituacaoReaviso(ByVal astrMesAno As String, ByVal adblNumNf As Double) As String

        Dim strSit As String
        Dim strSituacao As String
        Dim dtePrazo As Date
        Dim strSql As String

        Try
            strSql = ""
            strSql = strSql & "SELECT `concorte`.`sit`, "
            strSql = strSql & "       `concorte`.`prazoreav` "
            strSql = strSql & "  FROM `concorte` "
            strSql = strSql & " WHERE `concorte`.`numnf` = " & adblNumNf
            strSql = strSql & "   AND `concorte`.`mesano` = '" & Replace(astrMesAno, "'", "''") & "' "

            objAtualizaBancoDados.QUERY_NAME = strSql

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    strSit = Trim(IIf(IsDBNull(dr.Item("sit")), "R", dr.Item("sit")))
                    ' The column is read with different casing than selected. DataRow lookup by
                    ' name is case-insensitive, so it still resolves. A null deadline falls back
                    ' to year 1900, which always reads as overdue.
                    dtePrazo = IIf(IsDBNull(dr.Item("PrazoReav")), "1900-01-01", dr.Item("PrazoReav"))

                    If strSit = "R" Then
                        strSituacao = "Emitido"
                    ElseIf strSit = "E" Then
                        strSituacao = "Entregue"
                    ElseIf strSit = "C" Then
                        strSituacao = "Cortado"
                    End If
                    ' For example, a deadline three days before today gives "Venc(3)". Any other
                    ' status code leaves the label from the previous row, or unset.
                    If dtePrazo < Date.Today Then
                        strSituacao = "Venc(" & DateDiff(DateInterval.Day, dtePrazo, Date.Today) & ")"
                    End If
                Next

            End If
            dt = Nothing

            BuscaSituacaoReaviso = strSituacao
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaSituacaoReaviso" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub msfgReclam_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msfgReclam.ClickEvent
        Dim UF As String


    End Sub
    Private Sub msfgSolServ_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles msfgSolServ.DblClick
        With msfgSolServ

            If .Rows > 1 Then

            End If
        End With
    End Sub
    ''' <summary>
    ''' Offers the rural voucher only for classes starting with "5" on units not yet marked rural.
    ''' It flags the unit in uc_faturamento and then prints the voucher report.
    ''' </summary>
    Private Sub txtDescrClasse_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDescrClasse.DoubleClick

        Dim strRuraSql As String
        Dim dtemd As Date

        Try
            If Strings.Left(txtClasse.Text, 1) = "5" Then

                If istrIsRural = "N" Then
                    If MsgBox("Emitir o comprovante de rural?", MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                        dtemd = Date.Now
                        strRuraSql = ""
                        strRuraSql = strRuraSql & "UPDATE `uc_faturamento` "
                        strRuraSql = strRuraSql & "   SET `comprovante_rural` = 'S' "
                        strRuraSql = strRuraSql & " WHERE `cons_id` = " & ilngConsId
                        strRuraSql = strRuraSql & "   AND `id` = " & ilngUnidId

                        objExecAtualizaBancoDados.QUERY_NAME = strRuraSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        ' Setting the flag locally makes the next double-click skip the prompt
                        ' without needing another query.
                        istrIsRural = "S"
                        txtDescrClasse.ForeColor = System.Drawing.ColorTranslator.FromOle(&HC000)
                        txtDescrClasse.Font = VB6.FontChangeBold(txtDescrClasse.Font, True)

                        ' Company data has to be loaded before lPrint so the report has header
                        ' values to show.
                        Call sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

                        sNomeRelatorio = "rptComprovante_Rural_PritaVex"

                        lPrint(sNomeRelatorio)

                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtDescrClasse_DoubleClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Selects the whole reason text on entry, so typing replaces it.
    ''' </summary>
    Private Sub txtMotivo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMotivo.Enter
        Try
            With txtMotivo
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMotivo_Enter" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so the group is set only when this option
    ''' becomes checked.
    ''' </summary>
    Private Sub optGrupoA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGrupoA.CheckedChanged
        Try
            If optGrupoA.Checked = True Then
                istrGrupo = "A"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optGrupoA_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub optGrupoB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGrupoB.CheckedChanged
        Try
            If optGrupoB.Checked = True Then
                istrGrupo = "B"
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: optGrupoB_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Zero-pads the account to six digits, so "123" becomes "000123".
    ''' </summary>
    Private Sub txtAgrupaConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAgrupaConta.Leave
        txtAgrupaConta.Text = VB6.Format(txtAgrupaConta.Text, "000000")
    End Sub
    ''' <summary>
    ''' Zero-pads the book to two digits.
    ''' </summary>
    Private Sub txtAgrupaLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAgrupaLivro.Leave
        txtAgrupaLivro.Text = VB6.Format(txtAgrupaLivro.Text, "00")
    End Sub
    ''' <summary>
    ''' Zero-pads the zone to three digits.
    ''' </summary>
    Private Sub txtAgrupaZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAgrupaZona.Leave
        txtAgrupaZona.Text = VB6.Format(txtAgrupaZona.Text, "000")
    End Sub
End Class
