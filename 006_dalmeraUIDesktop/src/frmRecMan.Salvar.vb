' Posts the manual receipt batch shown in the mfgDados grid and provides the parsing helpers the
' form uses. The save handler first refuses any payment date on or before the configured daily
' closing date. It then opens a transaction and computes one print index for the whole batch. Each
' grid row is handled in one of two ways: rows with sub-group "P" go to InsereDevolucao,
' InsereReimpressaoManual and a reason update; other rows are marked paid in nf, concorte and the
' twelve consumos slots. After COMMIT it prints, rebuilds both grids and resets the fields.
' Free-text values are passed through EscapaTextoSql before being embedded in SQL.
Imports System.Globalization
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmRecMan
    Inherits System.Windows.Forms.Form

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        ' An empty setting turns this check off. Otherwise the setting must read dd/MM/yyyy, and
        ' only the date part of dtpPagamento is compared. With closing day D, a payment on D or
        ' earlier is refused and D+1 is allowed.
        If GetConfig("data.fechamento.diario", Nothing, Nothing, "") <> "" Then
            If dtpPagamento.Value.Date <= Date.ParseExact(GetConfig("data.fechamento.diario", Nothing, Nothing, ""), "dd/MM/yyyy", CultureInfo.CurrentCulture) Then
                MessageBox.Show("Não é possivel executar baixa, dia ja fechado pela Contabilidade", "Fechamento Diário", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        Dim strSql As String
        Dim shtPos As Short
        Dim intLinha As Integer
        Dim strCodBarra As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strMesAno As String
        Dim dblNumNf As Double
        Dim dblValor As Double
        Dim dtmDataPag As Date
        Dim strBanco As String
        Dim strMotivoPag As String
        Dim strSubGrupo As String
        Dim strBanId As Integer
        Dim intIndImp As Integer
        Dim intIndDev As Integer
        Dim dtmData1 As Date
        Dim dtmData2 As Date
        Dim lngRowId As Integer
        Dim dtrDados As DataRow

        Try

            dtmData1 = Date.Now
            ' The day that UltimoDiaMes returns for the current month is joined with the current
            ' mm/yyyy and parsed by CDate in the current culture. The result is then moved one day
            ' ahead through its OLE Automation value.
            dtmData1 = Date.FromOADate(CDate(UltimoDiaMes(Month(dtmData1), Year(dtmData1)) & "/" & VB6.Format(dtmData1, "mm/yyyy")).ToOADate + 1)
            ' Uses dtmData1's month and year, not today's, so if the step above crossed into a new
            ' month, dtmData2 is built in that month. Both values are passed only to
            ' InsereDevolucao.
            dtmData2 = CDate(UltimoDiaMes(Month(dtmData1), Year(dtmData1)) & "/" & VB6.Format(dtmData1, "mm/yyyy"))

            ' The buttons stay disabled until the loop and COMMIT finish, so the batch cannot be
            ' started twice. The Catch path re-enables them.
            cmdDel.Enabled = False
            cmdImp.Enabled = False
            cmdSalvar.Enabled = False
            cmdFechar.Enabled = False
            cmdReceber.Enabled = False

            ' Lets the disabled buttons repaint before the long synchronous loop blocks the UI
            ' thread.
            Application.DoEvents()

            'Recebimento Rapido..

            'id Banco
            shtPos = InStr(1, VB6.GetItemString(cmbBancos, cmbBancos.SelectedIndex), ":")
            strBanId = VB6.GetItemData(cmbBancos, cmbBancos.SelectedIndex)
            ' The bank name is the trimmed text after the first colon, so "12: Name" gives "Name".
            ' With no colon InStr returns 0 and the whole text is kept. The bank id comes from the
            ' item data, not from this text.
            strBanco = Trim(Mid(VB6.GetItemString(cmbBancos, cmbBancos.SelectedIndex), shtPos + 1, Len(VB6.GetItemString(cmbBancos, cmbBancos.SelectedIndex)) - shtPos))

            ' Every statement executed from here until COMMIT, or ROLLBACK in the Catch, belongs
            ' to this one transaction.
            objExecAtualizaBancoDados.QUERY_NAME = "START TRANSACTION"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            'Procedimento para gerar o indice da impressao...
            strSql = ""
            ' The next print index is counted per payment date and bank. If indexes 1 and 3 exist,
            ' the result is 4; if no row exists, MAX yields NULL and the loop below turns it into
            ' 1.
            strSql = strSql & "SELECT max(index_impressao) + 1 as ult     " & vbNewLine
            strSql = strSql & "  FROM `reimpressaobaixamanual` " & vbNewLine
            strSql = strSql & " WHERE datapagto  = '" & Format(dtpPagamento.Value, "yyyy-MM-dd") & "' " & vbNewLine
            strSql = strSql & "   AND `id_banco` = '" & strBanId & "' "

            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dtrDados In dt.Rows
                    ' The aggregate query returns a single row, so this loop assigns intIndImp
                    ' once, and that value is shared by every row saved in this batch.
                    intIndImp = CInt(Trim(IIf(IsDBNull(dtrDados.Item("ult")) = True, 1, dtrDados.Item("ult"))))
                Next
            End If

            With mfgDados
                ' Row 0 holds the headers. The columns read are 0 month/year, 1 invoice number, 2
                ' value, 4 payment date, 5 barcode, 6 sub-group, 7 reason, 8 row id and 9
                ' devolution index.
                For intLinha = 1 To .Rows - 1

                    strMesAno = .TextMatrix(intLinha, 0)
                    ' These are implicit string-to-Double conversions in the current culture.
                    ' Non-numeric text throws, and the Catch issues a ROLLBACK.
                    dblNumNf = .TextMatrix(intLinha, 1)
                    dblValor = .TextMatrix(intLinha, 2)
                    dtmDataPag = CDate(.TextMatrix(intLinha, 4))
                    ' Dots are removed, then the first 3 characters give zona, characters 4 and 5
                    ' give livro, and the last 6 give conta. For example, "123.45.678901" becomes
                    ' "12345678901", giving "123", "45" and "678901".
                    strCodBarra = Replace(.TextMatrix(intLinha, 5), ".", "")
                    strZona = Strings.Left(strCodBarra, 3)
                    strLivro = Mid(strCodBarra, 4, 2)
                    strConta = Strings.Right(strCodBarra, 6)

                    strSubGrupo = .TextMatrix(intLinha, 6)
                    strMotivoPag = .TextMatrix(intLinha, 7)

                    ' A blank or non-numeric cell becomes 0 instead of raising a conversion error.
                    lngRowId = IIf(IsNumeric(.TextMatrix(intLinha, 8)) = True, .TextMatrix(intLinha, 8), 0)
                    intIndDev = IIf(IsNumeric(.TextMatrix(intLinha, 9)) = True, .TextMatrix(intLinha, 9), 0)

                    ' Rows with sub-group "P" do not change flgst, datapag or the bank in nf; only
                    ' motivopgto is updated for them.
                    If strSubGrupo = "P" Then
                        Call InsereDevolucao(dblNumNf, strMesAno, strZona, strLivro, strConta,
                                             lngRowId, intIndDev, dtmDataPag, dblValor, dtmData1, dtmData2)
                        Call InsereReimpressaoManual(dtmDataPag, dblNumNf, strMesAno, strBanId, strMotivoPag, intIndImp)

                        strSql = ""
                        strSql = strSql & "UPDATE `nf` " & vbNewLine
                        strSql = strSql & "   SET `motivopgto` = '" & EscapaTextoSql(strMotivoPag) & "' " & vbNewLine
                        strSql = strSql & " WHERE `nf`.`numnf`  = " & dblNumNf & vbNewLine
                        strSql = strSql & "   AND `nf`.`mesano` = '" & EscapaTextoSql(strMesAno) & "' " & vbNewLine

                        objExecAtualizaBancoDados.QUERY_NAME = strSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                        ' Jumps to the label just before Next, skipping the paid-status updates,
                        ' the consumos loop and the "Baixada" cell change for this row.
                        GoTo final
                    End If

                    Call InsereReimpressaoManual(dtmDataPag, dblNumNf, strMesAno, strBanId, strMotivoPag, intIndImp)

                    strSql = ""
                    strSql = strSql & "UPDATE `nf` " & vbNewLine
                    strSql = strSql & "   SET `flgst`      = 'P', " & vbNewLine
                    strSql = strSql & "       `datapag`    = '" & VB6.Format(dtmDataPag, "yyyy-MM-dd") & "', " & vbNewLine
                    strSql = strSql & "       `banarrec`   = " & strBanId & ", " & vbNewLine
                    strSql = strSql & "       `banident`   = '" & EscapaTextoSql(strBanco) & "', " & vbNewLine
                    strSql = strSql & "       `motivopgto` = '" & EscapaTextoSql(strMotivoPag) & "' " & vbNewLine
                    strSql = strSql & " WHERE `nf`.`numnf`  = " & dblNumNf & vbNewLine
                    strSql = strSql & "   AND `nf`.`mesano` = '" & EscapaTextoSql(strMesAno) & "' " & vbNewLine
                    ' This guard leaves an invoice that is already 'P' untouched, so its earlier
                    ' payment date and bank are kept and the statement affects zero rows.
                    strSql = strSql & "   AND `nf`.`flgst` <> 'P' "

                    objExecAtualizaBancoDados.QUERY_NAME = strSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    strSql = ""
                    ' Unlike the nf update, this statement has no status guard, so concorte's date
                    ' is overwritten even for an invoice that was already paid.
                    strSql = strSql & "UPDATE `concorte` " & vbNewLine
                    strSql = strSql & "   SET `sit`     = 'P', " & vbNewLine
                    strSql = strSql & "       `datapag` = '" & VB6.Format(dtmDataPag, "yyyy-MM-dd") & "' " & vbNewLine
                    strSql = strSql & " WHERE `concorte`.`numnf`  = " & dblNumNf & vbNewLine
                    strSql = strSql & "   AND `concorte`.`mesano` = '" & EscapaTextoSql(strMesAno) & "' "

                    objExecAtualizaBancoDados.QUERY_NAME = strSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The grid cell changes before COMMIT, but MontaGrid rebuilds the grid after a
                    ' successful commit.
                    .TextMatrix(intLinha, 6) = "Baixada"

                    ' Each of the twelve slot pairs, 0 to 11, is written only where that slot's
                    ' mesano equals the row's month/year. A bill therefore updates just the slots
                    ' holding its period, and often only one.
                    For shtPos = 0 To 11
                        strSql = ""
                        strSql = strSql & "UPDATE `consumos` SET " & vbNewLine
                        strSql = strSql & "       `datapag" & shtPos & "` = '" & VB6.Format(dtmDataPag, "yyyy-MM-dd") & "', " & vbNewLine
                        ' The Double is converted to text in the current culture, and a decimal
                        ' comma becomes a point. For example, 123.45 shown as "123,45" is sent as
                        ' 123.45.
                        strSql = strSql & "       `valor" & shtPos & "` = " & Replace(dblValor, ",", ".") & " " & vbNewLine
                        ' The dotless barcode must equal zona, livro and conta joined in that
                        ' order, which is 11 characters for the 3+2+6 split used above.
                        strSql = strSql & " WHERE CONCAT(`zona`,`livro`,`conta`) = '" & EscapaTextoSql(strCodBarra) & "' " & vbNewLine
                        strSql = strSql & "   AND `mesano" & shtPos & "` = '" & EscapaTextoSql(strMesAno) & "' "

                        objExecAtualizaBancoDados.QUERY_NAME = strSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Next shtPos

final:
                Next intLinha
            End With

            ' COMMIT is reached only if every row's statements succeed; any exception before this
            ' point ends in the Catch's ROLLBACK.
            objExecAtualizaBancoDados.QUERY_NAME = "COMMIT"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            cmdDel.Enabled = True
            cmdImp.Enabled = True
            cmdSalvar.Enabled = True
            cmdFechar.Enabled = True
            cmdReceber.Enabled = True

            cmbBancos.Enabled = True
            cmbBancos.Enabled = True

            Application.DoEvents()

            'Imprime o recibo de pagamento
            Call cmdImp_Click(cmdImp, New System.EventArgs())

            ' MontaGrid runs after the print call, so anything the print call reads from the grids
            ' still holds this batch's rows.
            Call MontaGrid(mfgDados)
            Call MontaGrid(mfgReimprimir)

            Call SetaCamposRecMan()

            cmdDel.Enabled = True
            cmdImp.Enabled = True
            cmdSalvar.Enabled = True
            cmdFechar.Enabled = True
            cmdReceber.Enabled = True
            cmbBancos.Enabled = True

        Catch ex As Exception
            cmdDel.Enabled = True
            cmdImp.Enabled = True
            cmdSalvar.Enabled = True
            cmdFechar.Enabled = True
            cmdReceber.Enabled = True

            ' ROLLBACK is issued for any exception.
            objExecAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' Inside a Catch block, Err.Description holds the message of the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one devolucao row matches both the invoice number and the
    ''' month/year. LIMIT 0, 1 keeps the fetch to a single row. After an exception the function
    ''' returns its default, False.
    ''' </summary>
    Private Function ExisteDevolucao(ByVal adblNumNf As Double,
                                     ByVal astrMesAno As String) As Boolean

        Dim lngExiste As Boolean
        Dim strSql As String
        Dim dtrDados As DataRow

        Try
            lngExiste = False

            strSql = ""
            strSql = strSql & "SELECT * " & vbNewLine
            strSql = strSql & "  FROM `devolucao` " & vbNewLine
            strSql = strSql & " WHERE `devolucao`.`nf`     = " & adblNumNf & " " & vbNewLine
            strSql = strSql & "   AND `devolucao`.`mesano` = '" & EscapaTextoSql(astrMesAno) & "' " & vbNewLine
            strSql = strSql & " LIMIT 0, 1 "

            objAtualizaBancoDados.QUERY_NAME = strSql

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dtrDados In dt.Rows
                    lngExiste = dt.Rows.Count > 0
                Next
            End If

            ExisteDevolucao = lngExiste

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExisteDevolucao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function EscapaTextoSql(ByVal astrValor As String) As String
        ' Nothing becomes an empty string, so callers always embed a valid quoted literal.
        If astrValor Is Nothing Then Return ""
        ' Backslashes are doubled for string literals that treat them as escapes, and single
        ' quotes are doubled so they stay inside the literal. For example, O'Neil\x becomes
        ' O''Neil\\x.
        Return astrValor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            ' More than one row means at least one data row exists below the header, so the user
            ' is asked to confirm before unsaved rows are discarded.
            If mfgDados.Rows > 1 Then
                If MsgBox("Tem certeza de que deseja sair do recebimento manual sem salvar?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                    Call Me.Close()
                End If
            Else
                Call Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function ChecaCodBar(ByVal astrParte As String, _
                                 ByVal astrCodBar As String) As String

        Dim intPos(4) As Short
        Dim intTotChar(4) As Short
        Dim intOpc As Integer
        Dim strWinDos As String

        Try


            ' Reads characters 29 and 30 of the code, the first two of the last four in the
            ' 13-character span starting at 20. A value above 12, such as "23", selects the DOS
            ' layout; "05" or a non-numeric value (Val gives 0) selects WINDOWS.
            intOpc = CInt(Val(Strings.Left(Strings.Right(Mid(astrCodBar, 20, 13), 4), 2)))

            If intOpc > 12 Then
                strWinDos = "DOS"
            Else
                strWinDos = "WINDOWS"
            End If

            ' For the two listed acronyms, the DOS or WINDOWS choice changes the positions. For
            ' any other acronym the positions are fixed, but the month/year formatting below still
            ' depends on that choice.
            Select Case gstrEmpresa_Sigla
                Case "PRITAVEX", "PELTANIX"
                    If strWinDos = "DOS" Then
                        intPos(0) = 20
                        intTotChar(0) = 5

                        intPos(1) = 27
                        intTotChar(1) = 2

                        intPos(2) = 29
                        intTotChar(2) = 4

                        intPos(3) = 5
                        intTotChar(3) = 9

                        intPos(4) = 14
                        intTotChar(4) = 2
                    Else
                        intPos(0) = 20
                        intTotChar(0) = 9

                        intPos(1) = 29
                        intTotChar(1) = 2

                        intPos(2) = 31
                        intTotChar(2) = 2

                        intPos(3) = 5
                        intTotChar(3) = 9

                        intPos(4) = 14
                        intTotChar(4) = 2
                    End If

                Case Else
                    intPos(0) = 20
                    intTotChar(0) = 7

                    intPos(1) = 27
                    intTotChar(1) = 2

                    intPos(2) = 29
                    intTotChar(2) = 4

                    intPos(3) = 6
                    intTotChar(3) = 8

                    intPos(4) = 14
                    intTotChar(4) = 2
            End Select

            ' Slot 0 is the invoice number, 1 the month, 2 the year, and 3 and 4 the integer and
            ' cent digits of the value. Any other part name leaves the result as Nothing.
            Select Case astrParte
                Case "numnf"
                    ChecaCodBar = Mid(astrCodBar, intPos(0), intTotChar(0))
                Case "mesano"
                    If strWinDos = "WINDOWS" Then
                        ' A two-digit year below 50 gets the prefix "20" and any other gets "19".
                        ' So year digits "07" become 2007 and "50" become 1950.
                        ChecaCodBar = Mid(astrCodBar, intPos(1), intTotChar(1)) & "/" & IIf(Val(Mid(astrCodBar, intPos(2), intTotChar(2))) < 50, "20" & Mid(astrCodBar, intPos(2), intTotChar(2)), "19" & Mid(astrCodBar, intPos(2), intTotChar(2)))
                    Else
                        ChecaCodBar = Mid(astrCodBar, intPos(1), intTotChar(1)) & "/" & Mid(astrCodBar, intPos(2), intTotChar(2))
                    End If
                Case "valor"
                    ' For example, integer digits "000001234" and cents "56" give "000001234.56";
                    ' the leading zeros are kept in the text.
                    ChecaCodBar = Mid(astrCodBar, intPos(3), intTotChar(3)) & "." & Mid(astrCodBar, intPos(4), intTotChar(4))
            End Select

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ChecaCodBar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    Private Function ValidaMesAno(ByVal astrMesAno As String) As String
        Try

            ' After the slashes are removed, the digit count decides the form. Lengths 1 to 2 are
            ' a month with the current year, 3 to 4 a month with a two-digit year, and 5 to 6 a
            ' month with a four-digit year. Any other length, or a month out of range, returns "".
            astrMesAno = Str_Retira(astrMesAno, "/", "")

            Select Case Len(astrMesAno)
                Case 1
                    If Val(astrMesAno) >= 1 And Val(astrMesAno) <= 12 Then
                        astrMesAno = VB6.Format(astrMesAno, "00") & "/" & VB6.Format(Now, "yyyy")
                    Else
                        astrMesAno = ""
                    End If
                Case 2
                    If Val(astrMesAno) >= 1 And Val(astrMesAno) <= 12 Then
                        astrMesAno = VB6.Format(astrMesAno, "00") & "/" & VB6.Format(Now, "yyyy")
                    Else
                        astrMesAno = ""
                    End If
                Case 3
                    If Val(Strings.Left(astrMesAno, 1)) >= 1 And Val(Strings.Left(astrMesAno, 1)) <= 9 Then
                        ' Two-digit years of 51 or more get "19" and the rest get "20". So "350"
                        ' gives 03/2050, a different cut-off from ChecaCodBar, where 50 maps to
                        ' 19.
                        astrMesAno = VB6.Format(Strings.Left(astrMesAno, 1), "00") & "/" & IIf(Strings.Right(astrMesAno, 2) >= 51, "19" & VB6.Format(Strings.Right(astrMesAno, 2), "00"), "20" & VB6.Format(Strings.Right(astrMesAno, 2), "00"))
                    Else
                        astrMesAno = ""
                    End If
                Case 4
                    If Val(Strings.Left(astrMesAno, 2)) >= 1 And Val(Strings.Left(astrMesAno, 2)) <= 12 Then
                        astrMesAno = VB6.Format(Strings.Left(astrMesAno, 2), "00") & "/" & IIf(Strings.Right(astrMesAno, 2) >= 51, "19" & VB6.Format(Strings.Right(astrMesAno, 2), "00"), "20" & VB6.Format(Strings.Right(astrMesAno, 2), "00"))
                    Else
                        astrMesAno = ""
                    End If
                Case 5
                    If Val(Strings.Left(astrMesAno, 1)) >= 1 And Val(Strings.Left(astrMesAno, 1)) <= 9 Then
                        ' A single-digit month is padded, so "72024" gives 07/2024. For five
                        ' digits the month check only allows 1 to 9.
                        astrMesAno = VB6.Format(Strings.Left(astrMesAno, 1), "00") & "/" & VB6.Format(Strings.Right(astrMesAno, 4), "0000")
                    Else
                        astrMesAno = ""
                    End If
                Case 6
                    If Val(Strings.Left(astrMesAno, 2)) >= 1 And Val(Strings.Left(astrMesAno, 2)) <= 12 Then
                        astrMesAno = VB6.Format(Strings.Left(astrMesAno, 2), "00") & "/" & VB6.Format(Strings.Right(astrMesAno, 4), "0000")
                    Else
                        astrMesAno = ""
                    End If
                Case Else
                    astrMesAno = ""
            End Select

            ' If an exception is caught, the message is shown and the function returns Nothing
            ' instead of "".
            ValidaMesAno = astrMesAno

        Catch ex As Exception

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaMesAno", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

    Private Function BuscaNomeUnidade(ByVal alngUnidId As Integer,
                                      ByVal alngConsId As Integer,
                                      ByVal astrGrupo As String) As String

        Dim strNomeUnidade As String
        Dim strSql As String
        Dim dtrDados As DataRow

        Try
            strSql = ""
            strSql = strSql & "SELECT `uc_faturamento`.`id`, " & vbNewLine
            strSql = strSql & "       `uc_faturamento`.`cons_id`, " & vbNewLine
            strSql = strSql & "       `uc_faturamento`.`nome` " & vbNewLine
            strSql = strSql & "  FROM `uc_faturamento` " & vbNewLine
            ' Both the consumer id and the unit id must match, so a unit id that belongs to a
            ' different consumer yields "".
            strSql = strSql & " WHERE `uc_faturamento`.`cons_id` = " & alngConsId & " " & vbNewLine
            strSql = strSql & "   AND `uc_faturamento`.`id` = " & alngUnidId & " " & vbNewLine
            strSql = strSql & " LIMIT 0,1 "

            objAtualizaBancoDados.QUERY_NAME = strSql

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dtrDados In dt.Rows
                    ' A NULL name becomes "", and the name is trimmed. Because of LIMIT 0,1, the
                    ' loop runs at most once.
                    strNomeUnidade = Trim(IIf(IsDBNull(dtrDados.Item("nome")) = True, "", dtrDados.Item("nome")))
                Next
            Else
                strNomeUnidade = ""
            End If

            BuscaNomeUnidade = strNomeUnidade

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaNomeUnidade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
End Class
