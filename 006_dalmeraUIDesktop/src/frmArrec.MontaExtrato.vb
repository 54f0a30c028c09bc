' Builds a printable account statement: MontaExtrato empties six auxiliary report tables, refills
' them from the form's text boxes and grids, and then prints the report. The three address buttons
' record which address block is being edited in istrModCoEnd and then open the shared address
' picker; SetaCamposEndereco reads that same field to decide which block receives the chosen
' address. The other routines save and load billing-grouping fields, look up an identifier for a
' consumer, and fill or select the due-day combo. Text values put into SQL pass through EscapaSql,
' and all statements go through the shared command objects by overwriting QUERY_NAME before each
' call.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmArrec
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every auxiliary table is emptied first, so the report only holds data for the unit now on
    ''' screen. The header row is written next, then one row per grid row, and printing comes last.
    ''' Any exception skips straight to the message box, which leaves the tables partly filled and
    ''' nothing printed.
    ''' </summary>
    Private Function MontaExtrato(ByVal aintCompleto As Short)
        Try
            Dim lngUnidIdI As Integer
            Dim strSql As String
            Dim strConst As String
            strSql = ""
            ' Each DELETE reuses the same command object: QUERY_NAME is overwritten and then
            ' executed, so the statements run one after another in this order.
            strSql = "DELETE FROM `AUX_REL_EXTRATO` "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = "DELETE FROM `AUX_REL_EXTRATO_FATURAS_ABERTO` "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = "DELETE FROM `AUX_REL_EXTRATO_FATURAS_RESERVA` "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = "DELETE FROM `AUX_REL_EXTRATO_CONSUMO_FATURADOS` "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = "DELETE FROM `AUX_REL_EXTRATO_CONSUMO_FATURADOS_A` "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            strSql = ""
            strSql = "DELETE FROM `AUX_REL_EXTRATO_ULTIMAS_FATURAS` "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")

            ' The constant text depends on the tariff prefix. "B..." uses the group B constant,
            ' "A4"/"AS" use the single kWh constant, and "AA"/"AV"/"AL" join the peak and off-peak
            ' constants. For example, with 40 and 80 the result is " ponta: 40 - fora ponta: 80".
            ' Any other prefix leaves strConst as Nothing, which EscapaSql turns into an empty
            ' CONSTANTE.
            If Strings.Left(txtTarifa.Text, 1) = "B" Then
                strConst = txtGBConstante.Text
            Else
                If Strings.Left(txtTarifa.Text, 2) = "A4" Or Strings.Left(txtTarifa.Text, 2) = "AS" Then
                    strConst = txtGACConstkWh.Text
                ElseIf Strings.Left(txtTarifa.Text, 2) = "AA" Or Strings.Left(txtTarifa.Text, 2) = "AV" Or Strings.Left(txtTarifa.Text, 2) = "AL" Then
                    strConst = " ponta: " & txtGAHConstkWhP.Text & " - fora ponta: " & txtGAHConstkWhFP.Text
                End If
            End If

            strSql = ""
            ' Uses the MySQL INSERT ... SET form. ZLC is quoted with single quotes and the other
            ' columns with double quotes. This works because EscapaSql escapes both quote kinds
            ' with backslashes.
            strSql = "INSERT INTO AUX_REL_EXTRATO SET ZLC  = '" & EscapaSql(Trim(txtIdent.Text)) & "', "
            strSql = strSql & "CONSUMIDOR      = """ & EscapaSql(Trim(txtNomeU.Text)) & """, "
            strSql = strSql & "CPFCNPJ         = """ & EscapaSql(Trim(txtCpfCnpjU.Text)) & """, "
            strSql = strSql & "ENDERECO        = """ & EscapaSql(Trim(txtEndU.Text)) & """, "
            strSql = strSql & "COMPLEMENTO     = """ & EscapaSql(Trim(txtComplementoU.Text)) & """, "
            strSql = strSql & "BAIRRO          = """ & EscapaSql(Trim(txtBairroU.Text)) & """, "
            strSql = strSql & "CIDADE          = """ & EscapaSql(Trim(txtCidadeU.Text)) & """, "
            strSql = strSql & "DISTRITO        = """ & EscapaSql(Trim(txtDistritoU.Text)) & """, "
            ' Class code and description are joined and then cut to 38 characters. For example,
            ' "12 - " plus a long description keeps only its first 38 characters.
            strSql = strSql & "CLASSE          = """ & EscapaSql(Strings.Left(txtClasse.Text & " - " & txtDescrClasse.Text, 38)) & """, "
            strSql = strSql & "MEDIDOR         = """ & EscapaSql(txtMedkWh.Text) & """, "
            strSql = strSql & "CONSTANTE       = """ & EscapaSql(strConst) & """, "
            ' The sector is taken from rota characters 1-4 and 6-9, dropping character 5. For
            ' example, "1234-5678" becomes "1234/5678". A shorter rota gives shorter or empty
            ' parts, because Mid does not fail past the end.
            strSql = strSql & "SETOR           = """ & EscapaSql(Mid(txtRota.Text, 1, 4) & "/" & Mid(txtRota.Text, 6, 4)) & """, "
            strSql = strSql & "BANCO           = """ & EscapaSql(Trim(txtBanco.Text)) & """, "
            ' A blank situation is stored as "LIGADO". Otherwise the untrimmed text is stored.
            strSql = strSql & "SITUACAO        = """ & EscapaSql(CStr(IIf(Len(Trim(txtSituacao.Text)) = 0, "LIGADO", txtSituacao.Text))) & """, "
            strSql = strSql & "CEP             = """ & EscapaSql(Trim(txtCepU.Text)) & """, "
            strSql = strSql & "UF              = """ & EscapaSql(Trim(txtUfU.Text)) & """, "
            strSql = strSql & "FASE            = """ & EscapaSql(Trim(txtFase.Text)) & """ "

            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' The loop starts at row 1, so grid row 0 is never written. A grid with only one row
            ' inserts nothing. Columns 0, 1 and 2 hold month/year, due date and value.
            For lngUnidIdI = 1 To mfgAbertas.Rows - 1
                With mfgAbertas
                    strSql = ""
                    strSql = "INSERT INTO AUX_REL_EXTRATO_FATURAS_ABERTO SET MESANO  = '" & EscapaSql(.get_TextMatrix(lngUnidIdI, 0)) & "', "
                    strSql = strSql & "VENCIMENTO      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 1)) & """, "
                    strSql = strSql & "VALOR            = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 2)) & """ "
                End With
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            Next

            For lngUnidIdI = 1 To mfgReserva.Rows - 1
                With mfgReserva
                    strSql = ""
                    strSql = "INSERT INTO AUX_REL_EXTRATO_FATURAS_RESERVA SET MESANO  = '" & EscapaSql(.get_TextMatrix(lngUnidIdI, 0)) & "', "
                    strSql = strSql & "VENCIMENTO      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 1)) & """, "
                    strSql = strSql & "VALOR            = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 2)) & """ "
                End With
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            Next

            ' Paid invoices read columns 0, 4, 1, 2 and 5 in that order. Column 3 is not copied.
            For lngUnidIdI = 1 To mfgPagas.Rows - 1
                With mfgPagas
                    strSql = ""
                    strSql = "INSERT INTO AUX_REL_EXTRATO_ULTIMAS_FATURAS SET MESANO  = '" & EscapaSql(.get_TextMatrix(lngUnidIdI, 0)) & "', "
                    strSql = strSql & "PAGTO      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 4)) & """, "
                    strSql = strSql & "VENCTO      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 1)) & """, "
                    strSql = strSql & "VALOR      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 2)) & """, "
                    strSql = strSql & "BANCO            = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 5)) & """ "
                End With
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            Next

            ' istrGrupo does not change inside the loop, so all rows go to the same table. After
            ' the deletes above, only one of the two consumption tables gets rows, and the other
            ' stays empty.
            For lngUnidIdI = 1 To mfgConsumos.Rows - 1
                With mfgConsumos
                    ' Group B writes reading (col 4), consumption (col 1) and occurrence (col 9).
                    ' Other groups write peak and off-peak kWh and kW from columns 1 to 4.
                    If UCase(istrGrupo) = "B" Then
                        strSql = ""
                        strSql = "INSERT INTO AUX_REL_EXTRATO_CONSUMO_FATURADOS SET MESANO  = '" & EscapaSql(.get_TextMatrix(lngUnidIdI, 0)) & "', "
                        strSql = strSql & "LEITURA      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 4)) & """, "
                        strSql = strSql & "CONSUMO      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 1)) & """, "
                        strSql = strSql & "OCORRENCIA            = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 9)) & """ "
                    Else

                        strSql = ""
                        strSql = "INSERT INTO AUX_REL_EXTRATO_CONSUMO_FATURADOS_A SET MESANO  = '" & EscapaSql(.get_TextMatrix(lngUnidIdI, 0)) & "', "
                        strSql = strSql & "Kwh_P      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 1)) & """, "
                        strSql = strSql & "Kwh_FP     = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 2)) & """, "
                        strSql = strSql & "Kw_P       = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 3)) & """, "
                        strSql = strSql & "Kw_FP      = """ & EscapaSql(.get_TextMatrix(lngUnidIdI, 4)) & """ "
                    End If
                End With
                objExecAtualizaBancoDados.QUERY_NAME = strSql
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            Next

            ' The report is printed only after every insert has succeeded, so it reads the tables
            ' as they were just filled.
            sNomeRelatorio = "rptExtratoArrec"
            lPrint(sNomeRelatorio)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaExtrato" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' The marker "UC" must be set before the picker opens, because SetaCamposEndereco reads it to
    ''' route the returned address into the unit's fields.
    ''' </summary>
    Private Sub cmdBuscaEndUc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaEndUc.Click
        Try
            'qual endereco será mudado?
            istrModCoEnd = "UC"
            ifrmPreencherEnde.Show()
            ifrmPreencherEnde.SetaPreencherEnde(Me, False, "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaEndUc_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' "C" sends the address picked in the shared picker to the txt*C fields.
    ''' </summary>
    Private Sub cmdBuscaEndC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaEndC.Click
        Try
            'qual endereco será mudado?
            istrModCoEnd = "C"
            ifrmPreencherEnde.Show()
            ifrmPreencherEnde.SetaPreencherEnde(Me, False, "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaEndC_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' "CR" sends the address picked in the shared picker to the txt*E fields and istrEndCodEn.
    ''' </summary>
    Private Sub cmdBuscaEndCor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaEndCor.Click
        Try
            'qual endereco será mudado?
            istrModCoEnd = "CR"
            ifrmPreencherEnde.Show()
            ifrmPreencherEnde.SetaPreencherEnde(Me, False, "")
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaEndCor_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one address into the block chosen by istrModCoEnd: "C" goes to txt*C, "UC" to txt*U
    ''' and "CR" to txt*E. The address code is stored in the matching istrEndCod* field. Any other
    ''' marker value, including one never set, changes nothing.
    ''' </summary>
    Public Sub SetaCamposEndereco(ByVal astrUf As String, ByVal astrCidade As String, ByVal astrDistrito As String, ByVal astrBairro As String, ByVal astrEnd As String, ByVal astrCep As String, ByVal astrCodigo As String)
        Try
            'qual o endereco?, UC, C ou CR
            If istrModCoEnd = "C" Then
                txtEndC.Text = astrEnd
                txtCepC.Text = astrCep
                txtBairroC.Text = astrBairro
                txtDistritoC.Text = astrDistrito
                txtCidadeC.Text = astrCidade
                txtUfC.Text = astrUf
                istrEndCodC = astrCodigo
            ElseIf istrModCoEnd = "UC" Then
                txtEndU.Text = astrEnd
                txtCepU.Text = astrCep
                txtBairroU.Text = astrBairro
                txtDistritoU.Text = astrDistrito
                txtCidadeU.Text = astrCidade
                txtUfU.Text = astrUf
                istrEndCodUC = astrCodigo
            ElseIf istrModCoEnd = "CR" Then
                txtEndE.Text = astrEnd
                txtCepE.Text = astrCep
                txtBairroE.Text = astrBairro
                txtDistritoE.Text = astrDistrito
                txtCidadeE.Text = astrCidade
                txtUfE.Text = astrUf
                istrEndCodEn = astrCodigo
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCamposEndereco" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the grouping choice for the uc_faturamento row whose id is ilngUnidId. agrupa is the
    ''' ItemData of the selected combo entry. If no entry is selected, GetItemData fails, the
    ''' message is shown and fmeBotoes stays disabled. The buttons are re-enabled only after a
    ''' successful update.
    ''' </summary>
    Private Sub GravaDados()
        Try
            Dim strSql As String
            strSql = ""
            strSql = strSql & "UPDATE `uc_faturamento` SET "
            strSql = strSql & "       `agrupa`         = " & VB6.GetItemData(cmbAgrupa, cmbAgrupa.SelectedIndex) & ", "
            strSql = strSql & "       `agrupa_zona`    = '" & EscapaSql(txtAgrupaZona.Text) & "', "
            strSql = strSql & "       `agrupa_livro`   = '" & EscapaSql(txtAgrupaLivro.Text) & "', "
            strSql = strSql & "       `agrupa_conta`   = '" & EscapaSql(txtAgrupaConta.Text) & "' "
            strSql = strSql & " WHERE `id`        = " & ilngUnidId & " "
            objExecAtualizaBancoDados.QUERY_NAME = strSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            fmeBotoes.Enabled = True

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaDados" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' istrLocaliza picks the mode. With "U" the whole unit is loaded through
    ''' BuscaUnidadeConsumidora and focus goes back to the search button. In any other case only the
    ''' grouping target's identification is read, by id, into the agrupa fields.
    ''' </summary>
    Public Sub SetaCodigo(ByVal alngCodigo As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal astrGrupo As String)
        Dim strSql As String
        Try
            If istrLocaliza = "U" Then
                BuscaUnidadeConsumidora(alngCodigo, 12, astrGrupo)
                cmdLocalizar.Focus()

            Else
                strSql = ""
                strSql = strSql & "SELECT `zona`, `livro`, `conta`, `rota`, `nome`, `unid_id` "
                strSql = strSql & "  FROM `uc_faturamento`  "
                strSql = strSql & " WHERE `id` = " & alngCodigo
                objAtualizaBancoDados.QUERY_NAME = strSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each dr As DataRow In dt.Rows
                        ' Numeric values are zero-padded: zona to 3 digits, livro to 2, conta to 6
                        ' and rota to 8. For example, conta 123 becomes "000123" and a null zona
                        ' becomes "000". If several rows came back, the last one would win.
                        txtAgrupaZona.Text = VB6.Format(Trim(IIf(IsDBNull(dr.Item("zona")), "0", dr.Item("zona"))), "000")
                        txtAgrupaLivro.Text = VB6.Format(Trim(IIf(IsDBNull(dr.Item("livro")), "0", dr.Item("livro"))), "00")
                        txtAgrupaConta.Text = VB6.Format(Trim(IIf(IsDBNull(dr.Item("conta")), "0", dr.Item("conta"))), "000000")
                        txtAgrupaRota.Text = VB6.Format(Trim(IIf(IsDBNull(dr.Item("rota")), "0", dr.Item("rota"))), "00000000")
                        txtAgrupaNome.Text = UCase(Trim(IIf(IsDBNull(dr.Item("nome")), "", dr.Item("nome"))))
                    Next
                End If
                dt = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the nis of a record matching CPF/CNPJ, zona, livro, conta and unit id whose evento
    ''' is 'I' or 'A'. If several match, the last row read wins. With no match, or after an error,
    ''' the result stays Nothing. alngUnidId is passed ByRef but is only read.
    ''' </summary>
    Private Function pegaNis(ByVal astrCpfCnpj As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByRef alngUnidId As Integer) As String
        Dim strSql As String
        Dim strNisCpfCnpj As String
        Try
            strSql = ""
            strSql = strSql & "SELECT * "
            strSql = strSql & "  FROM `nis` "
            strSql = strSql & " WHERE `nis`.`cpf` = '" & EscapaSql(astrCpfCnpj) & "'"
            strSql = strSql & "   AND `nis`.`zona` = '" & EscapaSql(astrZona) & "'"
            strSql = strSql & "   AND `nis`.`livro` = '" & EscapaSql(astrLivro) & "'"
            strSql = strSql & "   AND `nis`.`conta` = '" & EscapaSql(astrConta) & "'"
            strSql = strSql & "   AND `nis`.`unid_id` = " & alngUnidId & " "
            strSql = strSql & "   AND `nis`.`evento` IN('I','A') "
            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    strNisCpfCnpj = Trim(IIf(IsDBNull(dr.Item("nis")), "", dr.Item("nis")))
                Next
            End If
            dt = Nothing
            pegaNis = strNisCpfCnpj
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: pegaNis" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills the due-day combo from the semicolon-separated setting "datas.vencimento", with a
    ''' blank first entry. An item is added only when its ';' is reached, so text after the last ';'
    ''' is dropped. For example, "05;10;15;" gives "", "05", "10", "15", while "05;10" gives "",
    ''' "05". Two semicolons in a row add an empty item, and an empty setting leaves only the blank
    ''' entry.
    ''' </summary>
    Private Sub pegaDatasVencimento()
        Dim strVencimentos As String
        Dim strDia As String
        Dim intDias As Short
        Try
            strDia = ""
            intDias = 1
            strVencimentos = GetConfig("datas.vencimento", Nothing, Nothing, "")

            With cmbDiaVenc
                .Items.Clear()
                .Items.Add("")
                While intDias <= Len(strVencimentos)
                    If Mid(strVencimentos, intDias, 1) <> ";" Then
                        strDia = strDia & Mid(strVencimentos, intDias, 1)
                    ElseIf Mid(strVencimentos, intDias, 1) = ";" Then
                        .Items.Add(strDia)
                        strDia = ""
                    End If
                    intDias = intDias + 1
                End While
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: pegaDatasVencimento" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first entry whose first two characters equal the day padded to two digits. For
    ''' example, "5" becomes "05" and matches "05". If nothing matches, the current selection is
    ''' kept.
    ''' </summary>
    Private Sub BuscaDiaVencimento(ByVal astrDiaVenc As String)
        Dim intX As Short
        Try
            With cmbDiaVenc
                For intX = 0 To .Items.Count - 1
                    If Strings.Left(VB6.GetItemString(cmbDiaVenc, intX), 2) = VB6.Format(astrDiaVenc, "00") Then
                        .SelectedIndex = intX
                        ' Setting the counter to Count pushes it past the loop bound once Next
                        ' adds one, so the loop ends at the first match.
                        intX = .Items.Count
                    End If
                Next
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDiaVencimento" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Escapes a value for a MySQL string literal. Backslashes are doubled first, so the
    ''' backslashes added before quotes are not doubled again. For example, O'Neil becomes O\'Neil
    ''' and a\b becomes a\\b. Nothing returns an empty string, so callers never concatenate a null.
    ''' </summary>
    Private Function EscapaSql(ByVal astrValor As String) As String
        If astrValor Is Nothing Then Return ""
        Return astrValor.Replace("\", "\\").Replace("'", "\'").Replace("""", "\""")
    End Function

End Class
