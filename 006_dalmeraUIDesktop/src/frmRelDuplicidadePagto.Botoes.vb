' Drives a monthly duplicate-payment screen. It sets the CSV export path, exports or prints the
' selected month's `duplicidade_pagamento` rows, loads the previous balances for that month, and
' looks up or removes manual refund entries. Every query sets `QUERY_NAME` on a shared query
' object and then calls a repository, and results land in the form-level tables `dt` and `dt1`,
' which each handler overwrites. `LigDes` switches the controls: handlers disable them while
' working and re-enable them afterwards, and a successful balance lookup is what opens the
' editing, export and print controls.
#Region "Imports"

Imports AxMSFlexGridLib
Imports CrystalDecisions.Shared
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Friend Class frmRelDuplicidadePagto
	Inherits System.Windows.Forms.Form

#Region "Declaração de variáveis"

#End Region

	
	''' <summary>
	''' Builds the export path from the chosen folder plus a 14-digit YYYYMMDDHHNNSS stamp taken
	''' from `BuscaDataBD`, so repeated exports get distinct names; cancelling the dialog leaves the
	''' current path untouched.
	''' </summary>
	Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
		Try
			If fbdDup.ShowDialog() <> DialogResult.OK Then Exit Sub

			txtArquivo.Text = fbdDup.SelectedPath & "\Duplicidade_Pagamento_" & VB6.Format(BuscaDataBD, "YYYYMMDDHHNNSS") & ".CSV"
		Catch excp As Exception
			' `Err.Description` carries the caught exception's message here, as in every handler
			' of this form.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes the selected month's rows to `txtArquivo` as semicolon-separated lines, header first,
	''' leaving out the columns listed in `strCampos`; the two flags decide what the user is told
	''' and whether the catch must close the file.
	''' </summary>
	Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Dim blnAbriuArquivo As Boolean
        Dim blnGerou As Boolean
        Dim strSQL As String
        Dim i As Short
        Dim strCampos As String
        Dim iTam As Integer
        Dim strCabecalho As String
        Dim strDados As String
        Dim objData As Data.DataColumn
        Dim objRow As Data.DataRow

        Try
            ' Columns are excluded by a case-insensitive substring test against this list, so
            ' "cons_id" (found at position 11) is skipped, while "valor" (InStr = 0) is kept; any
            ' name contained in this text, such as "id", is skipped too.
            strCampos = "id, grupo, cons_id, unid_id"

            blnAbriuArquivo = False
            blnGerou = False

            ' With no path, only the example message is shown and nothing is read, but control
            ' still reaches `LigDes(True, True)` below.
            If Trim(txtArquivo.Text) = "" Then
                MsgBox("Você deve selecionar um local e o nome do arquivo que deseja gravar!" & vbNewLine & _
                    "Ex: C:\Duplicidade_Pagamento_" & VB6.Format(BuscaDataBD, "YYYYMMDDHHNNSS") & ".CSV", MsgBoxStyle.Critical, "Mensagem do Sistema")
            Else
                ' Passing False for both flags also disables `cmdFechar`, so the form cannot be
                ' closed mid-export.
                LigDes(False, False)

                Me.Cursor = Cursors.WaitCursor

                strSQL = ""
                strSQL = strSQL & "SELECT * "
                strSQL = strSQL & "  FROM `duplicidade_pagamento` "
                ' The month goes in unquoted as a six-digit yyyyMM number, compared numerically
                ' with `anomes`.
                strSQL = strSQL & " WHERE `anomes` = " & VB6.Format(dtpMesAno.Value, "yyyyMM")

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' With no rows for the month, no file is created and no message appears, because
                ' `blnGerou` stays False.
                If dt.Rows.Count > 0 Then
                    'Abre o arquivo -> para cada registro no conjunto:
                    i = FreeFile()
                    ' `OpenMode.Output` creates the file or overwrites an existing one.
                    FileOpen(i, txtArquivo.Text, OpenMode.Output)
                    ' The bar is started once with the row count as its total and then advanced
                    ' with 1 for each written row.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " exportando ")

                    'Coloca o cabeçalho no arquivo
                    strCabecalho = ""
                    ' The header uses the same exclusion test as the data rows so the columns line
                    ' up; each name, including the last, is followed by ";".
                    For Each objData In dt.Columns
                        If InStr(1, strCampos, objData.ColumnName, CompareMethod.Text) = 0 Then
                            strCabecalho = strCabecalho & objData.ColumnName & ";"
                        End If
                    Next
                    PrintLine(i, strCabecalho)

                    ' From here on, a failure must close handle `i`, which the catch does when
                    ' this flag is set.
                    blnAbriuArquivo = True

                    For Each objRow In dt.Rows
                        strDados = ""
                        Dim ii2 As Integer = 0

                        For Each objData2 As Data.DataColumn In dt.Columns
                            If InStr(1, strCampos, objData2.ColumnName, CompareMethod.Text) = 0 Then
                                ' DBNull values become empty fields; other values are written with
                                ' their default string conversion, without quoting.
                                strDados = strDados & IIf(IsDBNull(objRow(objData2)), "", objRow(objData2)) & ";"

                                ii2 = ii2 + 1
                            End If
                        Next

                        PrintLine(i, strDados)

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next

                    FileClose(i)

                    ' The flag is cleared after closing so the catch never closes the handle a
                    ' second time.
                    blnAbriuArquivo = False

                    blnGerou = True
                End If
            End If

            Me.Cursor = Cursors.Default

            If blnGerou Then

                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If

            ' Controls come back whether or not a file was written.
            LigDes(True, True)
        Catch excp As Exception
            Me.Cursor = Cursors.Default

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExporta_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' The file is closed only if it was opened; whatever lines were already written stay
            ' on disk.
            If blnAbriuArquivo Then
                FileClose(i)

                MsgBox("Arquivo gerado sem sucesso!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If

            LigDes(True, True)
        End Try
    End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	Private Sub cmdGravaSaldo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGravaSaldo.Click
		GravarSaldoAnterior(0)
	End Sub
	
	''' <summary>
	''' Refills `AUX_DUPLICIDADE_PAGAMENTO` and then prints. The delete must run before the insert,
	''' or rows from earlier prints would still be in the table when `lPrint` runs.
	''' </summary>
	Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Dim strSQL As String

        Try
            strSQL = ""
            strSQL = "DELETE FROM AUX_DUPLICIDADE_PAGAMENTO "

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSQL = ""
            strSQL = "INSERT INTO AUX_DUPLICIDADE_PAGAMENTO SELECT * FROM DUPLICIDADE_PAGAMENTO WHERE ANOMES =  " & VB6.Format(dtpMesAno.Value, "yyyyMM") & " "

            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            lPrint("rptDuplicidadePagamento")
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdImprimir_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' Finds the opening balances for the selected month: first the latest row of any earlier
	''' month, then, if that gives zero, this month's row with id 1. It then shows them and
	''' re-enables the screen.
	''' </summary>
	Private Sub cmdLocalizaReferencia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizaReferencia.Click
        Dim dblSaldoAberto As Double
        Dim dblSaldoContabil As Double
        Dim strSQL As String

        Dim objData As Data.DataRow
        Dim objData1 As Data.DataRow

        Dim uf As Integer = 0
        Dim dblSaldoAC As Double = 0
        Dim dblSaldoAA As Double = 0

        Try
            Call MontaGrade()

            Call LigDes(False, False)

            strSQL = ""
            strSQL = strSQL & "  SELECT * "
            strSQL = strSQL & "    FROM `duplicidade_pagamento` "
            ' Ordering by `anomes` and then `id`, both descending, with LIMIT 0, 1 returns only
            ' the highest-id row of the most recent earlier month, so the loop below runs at most
            ' once.
            strSQL = strSQL & "   WHERE `anomes` < " & CInt(VB6.Format(dtpMesAno.Value, "yyyyMM")) & " "
            strSQL = strSQL & "ORDER BY `anomes` DESC, `id` DESC "
            strSQL = strSQL & "   LIMIT 0, 1 "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each objData In dt.Rows
                    dblSaldoAberto = CDbl(IIf(IsDBNull(objData("saldo_aberto")), 0, objData("saldo_aberto")))
                    dblSaldoContabil = CDbl(IIf(IsDBNull(objData("saldo_contabil")), 0, objData("saldo_contabil")))
                Next
            Else
                dblSaldoAberto = 0
                dblSaldoContabil = 0
            End If

            dt = Nothing

            ' The fallback is chosen on the sum, so balances of 150 and -150 (sum 0) also trigger
            ' the current-month lookup.
            If dblSaldoAberto + dblSaldoContabil = 0 Then
                strSQL = ""
                strSQL = strSQL & "SELECT * "
                strSQL = strSQL & "  FROM `duplicidade_pagamento` "
                strSQL = strSQL & " WHERE `anomes` = " & CInt(VB6.Format(dtpMesAno.Value, "yyyyMM")) & " "
                ' Only the current month's row with id 1 is consulted here; if it is missing, both
                ' balances stay 0.
                strSQL = strSQL & "   AND `id` = 1 "
                strSQL = strSQL & " LIMIT 0, 1 "

                objAtualizaBancoDados.QUERY_NAME = strSQL
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt1.Rows.Count > 0 Then
                    For Each objData1 In dt1.Rows
                        dblSaldoAberto = CDbl(IIf(IsDBNull(objData1("saldo_aberto")), 0, objData1("saldo_aberto")))
                        dblSaldoContabil = CDbl(IIf(IsDBNull(objData1("saldo_contabil")), 0, objData1("saldo_contabil")))
                    Next
                Else
                    dblSaldoAberto = 0
                    dblSaldoContabil = 0
                End If

                dt1 = Nothing
            End If

            ' "#,##0.00" turns 1234.5 into "1,234.50", with separators following the current
            ' culture.
            txtSaldoAnteriorAberto.Text = VB6.Format(dblSaldoAberto, "#,##0.00")
            txtSaldoAnteriorContabil.Text = VB6.Format(dblSaldoContabil, "#,##0.00")

            Call BuscaDevolucaoManual(uf, dblSaldoAC, dblSaldoAA)

            Call LigDes(True, True)

            ' A zero sum sends focus to the balance box so the user can type the opening values.
            If dblSaldoAberto + dblSaldoContabil = 0 Then
                txtSaldoAnteriorAberto.Focus()
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizaReferencia_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' After a failure, editing stays locked but the month picker, search and close buttons
            ' are re-enabled so the lookup can be retried.
            Call LigDes(False, True)
        End Try
    End Sub
	
	''' <summary>
	''' `ablnAux` governs month selection and search; `ablnModo` governs every editing, export and
	''' print control.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean, ByVal ablnAux As Boolean)
        Try
            dtpMesAno.Enabled = ablnAux
            cmdLocalizaReferencia.Enabled = ablnAux

            'Habilita / desabilita objetos
            txtSaldoAnteriorAberto.Enabled = ablnModo
            txtSaldoAnteriorContabil.Enabled = ablnModo
            cmdGravaSaldo.Enabled = ablnModo
            txtPagtoManualFatura.Enabled = ablnModo
            txtPagtoManualMesAno.Enabled = ablnModo
            cmdPagtoManualBusca.Enabled = ablnModo
            txtPagtoManualDevolvido.Enabled = ablnModo
            dtpPagtoManualDevolucao.Enabled = ablnModo
            cmdPagtoManualNovo.Enabled = ablnModo
            ' Delete and save become enabled only when `ablnModo` is True and the grid has at
            ' least one row beyond its header (Rows > 1).
            cmdPagtoManualExclui.Enabled = IIf(ablnModo, IIf(mfgPagtoManualDados.Rows > 1, ablnModo, False), ablnModo)
            cmdPagtoManualGrava.Enabled = IIf(ablnModo, IIf(mfgPagtoManualDados.Rows > 1, ablnModo, False), ablnModo)
            mfgPagtoManualDados.Enabled = ablnModo
            txtPagtoManualNome.Enabled = ablnModo
            txtPagtoManualZLC.Enabled = ablnModo
            txtPagtoManualValor.Enabled = ablnModo
            fmeFiltroDp.Enabled = ablnModo
            cmdProcessar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdExporta.Enabled = ablnModo
            ' Close stays enabled if either flag is True; only `LigDes(False, False)` disables it.
            cmdFechar.Enabled = IIf(ablnAux, ablnAux, ablnModo)

            txtArquivo.Enabled = ablnModo
            cmdArquivo.Enabled = ablnModo
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Loads one invoice from `nf` by number and month text, then fills the manual-refund fields
	''' and the customer name from it.
	''' </summary>
	Private Sub cmdPagtoManualBusca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPagtoManualBusca.Click
        Dim dblFatura As Double
        Dim strGrupo As String
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim intCons_id As Integer
        Dim intUnid_id As Integer
        Dim intAnoMes As Integer
        Dim dblValor As Double
        Dim dtmVencto As Date
        Dim dtmPagto As Date

        Dim objData As Data.DataRow

        Dim uf As String
        Dim strSQL As String

        Try
            ' A non-numeric invoice number becomes 0 in the query.
            dblFatura = IIf(IsNumeric(txtPagtoManualFatura.Text), txtPagtoManualFatura.Text, 0)

            strSQL = ""
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `nf` "
            strSQL = strSQL & " WHERE `numnf` = " & dblFatura & " "
            ' Backslashes and single quotes are doubled so the typed month stays inside the string
            ' literal.
            strSQL = strSQL & "   AND `mesano` = '" & Replace(Replace(txtPagtoManualMesAno.Text, "\", "\\"), "'", "''") & "' "
            strSQL = strSQL & "   AND `flgst` = 'P' "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' Only rows with `flgst` 'P' match; if several match, the last one's values win, and
            ' if none match, the fields keep their declared defaults and are still written to the
            ' boxes.
            If dt.Rows.Count > 0 Then
                For Each objData In dt.Rows
                    ' A null group falls back to "B", and this value is also passed on to
                    ' `BuscaNome`.
                    uf = Trim(IIf(IsDBNull(objData("grupo")), "B", objData("grupo")))
                    strZona = Trim(IIf(IsDBNull(objData("zona")), "", objData("zona")))
                    strLivro = Trim(IIf(IsDBNull(objData("livro")), "", objData("livro")))
                    strConta = Trim(IIf(IsDBNull(objData("conta")), "", objData("conta")))
                    intCons_id = IIf(IsDBNull(objData("cons_id")), 0, objData("cons_id"))
                    intUnid_id = IIf(IsDBNull(objData("unid_id")), 0, objData("unid_id"))
                    intAnoMes = IIf(IsDBNull(objData("mesano_ref")), 0, objData("mesano_ref"))
                    dblValor = IIf(IsDBNull(objData("valorliq")), 0, objData("valorliq"))
                    ' Null dates fall back to the text "1900-01-01", which is implicitly converted
                    ' to Date.
                    dtmVencto = IIf(IsDBNull(objData("datavenc")), "1900-01-01", objData("datavenc"))
                    dtmPagto = IIf(IsDBNull(objData("datapag")), "1900-01-01", objData("datapag"))
                Next
            End If

            txtPagtoManualZLC.Text = strZona & "." & strLivro & "." & strConta
            txtPagtoManualValor.Text = VB6.Format(dblValor, "#,##0.00")
            txtPagtoManualCons_Id.Text = CStr(intCons_id)
            txtPagtoManualUnid_Id.Text = CStr(intUnid_id)
            txtPagtoManualAnoMes.Text = CStr(intAnoMes)
            txtPagtoManualPagto.Text = VB6.Format(dtmPagto, "dd/MM/yyyy")
            txtPagtoManualVecto.Text = VB6.Format(dtmVencto, "dd/MM/yyyy")
            txtPagtoManualGrupo.Text = uf

            txtPagtoManualNome.Text = BuscaNome(uf, strZona, strLivro, strConta, intCons_id, intUnid_id, 0, "")

            dtpPagtoManualDevolucao.Focus()
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPagtoManualBusca_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
	
	''' <summary>
	''' After confirmation, removes the selected grid row and, when column 15 holds a positive id,
	''' deletes that row from `devolucao_manual`.
	''' </summary>
	Private Sub cmdPagtoManualExclui_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPagtoManualExclui.Click
        Dim intID As Integer
        Dim objResposta As MsgBoxResult
        Dim strSQL As String

        Try
            objResposta = MsgBox("Confirma remover o item selecionado?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Mensagem do Sistema")

            If objResposta = MsgBoxResult.Yes Then
                With mfgPagtoManualDados
                    If .RowSel > 0 Then
                        ' An empty or non-numeric column 15 gives 0, so only the grid row is
                        ' removed and no delete runs.
                        intID = IIf(IsNumeric(.TextMatrix(.RowSel, 15)), .TextMatrix(.RowSel, 15), 0)

                        ' With one data row left (Rows = 2), the grid is cut back to its header by
                        ' setting Rows to 1 instead of calling `RemoveItem`.
                        If .Rows > 2 Then
                            .RemoveItem(.RowSel)
                        Else
                            .Rows = 1
                        End If
                    End If

                    ' Delete and save stay available only while data rows remain.
                    cmdPagtoManualExclui.Enabled = .Rows > 1
                    cmdPagtoManualGrava.Enabled = .Rows > 1
                End With

                If intID > 0 Then
                    strSQL = "DELETE FROM `devolucao_manual` WHERE id = " & intID

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' `OPTIMIZE TABLE` is a MySQL statement; it rebuilds the table after the
                    ' delete.
                    strSQL = "OPTIMIZE TABLE `devolucao_manual`"

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                End If
            End If
        Catch excp As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdPagtoManualExclui_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub
End Class
