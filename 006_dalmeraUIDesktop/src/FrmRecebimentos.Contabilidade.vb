' Builds report headers and ledger balances for the receipts form, and keeps the report-option
' controls in step with the chosen option. CabecaRel picks header text from the report type, the
' group radio buttons, the bank combo and how the end month compares with sAnoMesFat.
' fValorContabilidade and fValorContabilidadeTaxas first resolve an account and description, then
' run four queries against the company's accounting schema and return "value;account;description".
' Every lookup writes its result into the shared field dt, so each helper must finish reading dt
' before the next query runs. cmbOpcao_SelectedIndexChanged and cmdArquivo_Click prepare the bank
' filter, the export checkboxes and the output file path.
Imports Microsoft.VisualBasic.Compatibility

Partial Class FrmRecebimentos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the header string from Cabecalho_Relatorio. Any exception is caught with an empty
    ''' handler, so the caller then receives no value.
    ''' </summary>
    Function CabecaRel() As String
        Dim cabRel As String
        Dim sCabRel_rateio As String
        Dim grupo As String
        Dim banco As String

        Try
            ' Neither group radio button being checked means both groups are included, labelled
            ' "Grupo A\B".
            If Me.opbgrupoA.Checked = True Then
                grupo = "Grupo A"
            ElseIf Me.opbgrupoB.Checked = True Then
                grupo = "Grupo B"
            Else
                grupo = "Grupo A\B"
            End If

            ' banco is only filled for option index 1, which is the only case where the IIf calls
            ' below use it. Every other option uses istrNmCabec.
            If Me.cmbOpcao.SelectedIndex = 1 Then
                If Me.cmbbancos.SelectedIndex = 0 Then
                    banco = "Todos os Bancos"
                Else
                    banco = "Banco: " & Me.cmbbancos.Text
                End If
            End If

            ' "Em Aberto" builds the open-consumers (9.6) header, and every other report type
            ' builds the period-receipts (9.8) header.
            If sRelatorio = "Em Aberto" Then
                ' An end month on or after sAnoMesFat gives the "NÃO OFICIAL" title. An earlier
                ' end month gives "OFICIAL". The reserve checkbox overrides both with "BAIXADOS
                ' PARA RESERVA - ".
                If CDate(Format(Me.dtpFim.Value, "MM/yyyy")) >= CDate(sAnoMesFat) Then
                    sCabRel_rateio = IIf(chkReserva.CheckState = CheckState.Checked, "BAIXADOS PARA RESERVA - ",
                        "NÃO OFICIAL - CONSUMIDORES EM ABERTO NO ENCERRAMENTO (CART 9.6) - ")
                    ' The selected option's text is upper-cased and appended, so the title names
                    ' the report variant.
                    sCabRel_rateio = sCabRel_rateio & UCase(VB6.GetItemString(cmbOpcao, cmbOpcao.SelectedIndex))
                    ' The open-consumers report is a snapshot, so its period shows only the start
                    ' month and year.
                    Dim stitulo As String = grupo & " - Período de: " & VB6.Format(Me.dtpIni.Value, "MM/yyyy")
                    ' All four branches pass code "3" and False to Cabecalho_Relatorio. Only the
                    ' title text, the period text and the bank/heading text differ between them.
                    Dim scodRela As String = "3"
                    Dim sTipoModulo As Object = False
                    Dim sBanco As String = IIf(cmbOpcao.SelectedIndex = 1, banco, istrNmCabec)
                    cabRel = Cabecalho_Relatorio(sCabRel_rateio, stitulo, scodRela, sTipoModulo, sBanco)

                Else
                    ' Here sBanco carries the title and sCabRel carries the bank text, which is
                    ' the reverse of the other branches. The argument order passed to
                    ' Cabecalho_Relatorio still matches theirs.
                    Dim sBanco As String = IIf(chkReserva.CheckState = CheckState.Checked, "BAIXADOS PARA RESERVA - ",
                        "OFICIAL - CONSUMIDORES EM ABERTO NO ENCERRAMENTO (CART 9.6) - ")
                    sBanco = sBanco & UCase(VB6.GetItemString(cmbOpcao, cmbOpcao.SelectedIndex))
                    Dim stitulo As String = grupo & " - Período de: " & VB6.Format(Me.dtpIni.Value, "MM/yyyy")
                    Dim scodRela As String = "3"
                    Dim sTipoModulo As Object = False
                    Dim sCabRel As String = IIf(cmbOpcao.SelectedIndex = 1, banco, istrNmCabec)
                    cabRel = Cabecalho_Relatorio(sBanco, stitulo, scodRela, sTipoModulo, sCabRel)
                End If
            Else
                If CDate(Format(Me.dtpFim.Value, "MM/yyyy")) >= CDate(sAnoMesFat) Then
                    sCabRel_rateio = IIf(chkReserva.CheckState = CheckState.Checked, "BAIXADOS PARA RESERVA - ",
                        "NÃO OFICIAL - RECEBIMENTOS NO PERIODO (CART 9.8) - ")
                    sCabRel_rateio = sCabRel_rateio & UCase(VB6.GetItemString(cmbOpcao, cmbOpcao.SelectedIndex))
                    ' Receipts reports cover a span, so both the start and end dates appear in the
                    ' period text.
                    Dim stitulo As String = grupo & " - Período de: " & VB6.Format(Me.dtpIni.Value, "dd/mm/yyyy") & " até " & VB6.Format(Me.dtpFim.Value, "dd/mm/yyyy")
                    Dim scodRela As String = "3"
                    Dim sTipoModulo As Object = False
                    Dim sBanco As String = IIf(cmbOpcao.SelectedIndex = 1, banco, istrNmCabec)
                    cabRel = Cabecalho_Relatorio(sCabRel_rateio, stitulo, scodRela, sTipoModulo, sBanco)

                Else
                    sCabRel_rateio = IIf(chkReserva.CheckState = CheckState.Checked, "BAIXADOS PARA RESERVA - ",
                        "OFICIAL - RECEBIMENTOS NO PERIODO (CART 9.8) - ")
                    sCabRel_rateio = sCabRel_rateio & UCase(VB6.GetItemString(cmbOpcao, cmbOpcao.SelectedIndex))
                    Dim stitulo As String = grupo & " - Período de: " & VB6.Format(Me.dtpIni.Value, "dd/mm/yyyy") & " até " & VB6.Format(Me.dtpFim.Value, "dd/mm/yyyy")
                    Dim scodRela As String = "3"
                    Dim sTipoModulo As Object = False
                    Dim sBanco As String = IIf(cmbOpcao.SelectedIndex = 1, banco, istrNmCabec)
                    cabRel = Cabecalho_Relatorio(sCabRel_rateio, stitulo, scodRela, sTipoModulo, sBanco)
                End If

            End If

            CabecaRel = cabRel

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' iClasse is a consumer class code and iAnoMes a yyyymm integer. The result is
    ''' "balance;account;description", or "" when the current-balance query returns no rows.
    ''' </summary>
    Private Function fValorContabilidade(ByVal iClasse As String, ByVal iAnoMes As Integer) As String
        Dim strSql As String
        Dim sstrBase_Cont As String
        Dim sstrBase_Cont_ As String
        Dim iAnoMesAnterior As Integer
        Dim scta_contabil As String
        Dim sdescricao As String
        Dim ivl_credito As Double
        Dim ivl_debito As Double
        Dim isaldo_atual As Double
        Dim acumulado As Double
        Dim imes As Integer

        ' The accounting tables live in a schema named "CTB_" plus the company abbreviation, so
        ' each company reads its own ledger.
        sstrBase_Cont = "CTB"
        sstrBase_Cont_ = sstrBase_Cont + "_" + gstrEmpresa_Sigla
        iAnoMesAnterior = iAnoMes
        ' Mid takes the month digits of yyyymm. January steps back a year: 202401 - 89 = 202312,
        ' while any other month just subtracts 1, e.g. 202405 becomes 202404.
        imes = Mid(iAnoMes, 5, 2)
        If imes = 1 Then
            iAnoMesAnterior = iAnoMes - 89
        Else
            iAnoMesAnterior = iAnoMes - 1
        End If

        ' Only the first digit of the class selects the account. Prefix "64" is the exception and
        ' uses the municipality account instead. A first digit not listed, such as 1 or 2, leaves
        ' the account empty, and the queries then filter on ''.
        scta_contabil = ""
        If Microsoft.VisualBasic.Left(iClasse, 1) = "9" Then
            scta_contabil = Me.sRetornaConta("9100")
            sdescricao = Me.sRetornaDescricao("9100")

        ElseIf Microsoft.VisualBasic.Left(iClasse, 1) = "3" Then

            ' A first digit of 3 looks up class "0000", not a "3xxx" code.
            scta_contabil = Me.sRetornaConta("0000")
            sdescricao = Me.sRetornaDescricao("0000")

        ElseIf Microsoft.VisualBasic.Left(iClasse, 1) = "4" Then
            scta_contabil = Me.sRetornaConta("4000")
            sdescricao = Me.sRetornaDescricao("4000")
        ElseIf Microsoft.VisualBasic.Left(iClasse, 1) = "5" Then
            scta_contabil = Me.sRetornaConta("5000")
            sdescricao = Me.sRetornaDescricao("5000")
        ElseIf Microsoft.VisualBasic.Left(iClasse, 1) = "6" Then
            If Microsoft.VisualBasic.Left(iClasse, 2) = "64" Then
                ' The municipality name passed here is a fixed literal. The description still
                ' comes from class 6400.
                scta_contabil = Me.sRetornaContaIluminacaoPublica("ITATIAIA")
                sdescricao = Me.sRetornaDescricao("6400")
            Else
                scta_contabil = Me.sRetornaConta("6100")
                sdescricao = Me.sRetornaDescricao("6100")
            End If

        ElseIf Microsoft.VisualBasic.Left(iClasse, 1) = "7" Then
            scta_contabil = Me.sRetornaConta("7100")
            sdescricao = Me.sRetornaDescricao("7100")
        ElseIf Microsoft.VisualBasic.Left(iClasse, 1) = "8" Then
            scta_contabil = Me.sRetornaConta("8100")
            sdescricao = Me.sRetornaDescricao("8100")
        End If

        ' First query is the total of credit ('C') lines posted to the account in iAnoMes, joined
        ' from diario headers to diario_det lines.
        strSql = "Select SUM(b.valor) As valor" & " FROM " + sstrBase_Cont_ + ".diario a "
        strSql = strSql + " INNER JOIN " + sstrBase_Cont_ + ".diario_det b ON (a.id = b.id_diario)"
        strSql = strSql & " WHERE b.conta_formatada = '" & Replace(scta_contabil, "'", "''") & "'"
        strSql = strSql & " AND a.anomes =" & iAnoMes
        strSql = strSql & " AND b.deb_cred = 'C'"
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        ' SUM returns one row, so the loop keeps that row's value. A NULL sum, meaning no lines
        ' were found, becomes 0.
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                ivl_credito = IIf(IsDBNull(registro.Item("valor")), 0, registro.Item("valor"))
            Next
        Else
            ivl_credito = 0

        End If

        ' dt is the shared field that every lookup overwrites. It is cleared between queries so no
        ' stale table is read.
        dt = Nothing


        ' Second query is the same total for debit ('D') lines.
        strSql = "Select SUM(b.valor) As valor" & " FROM " + sstrBase_Cont_ + ".diario a "
        strSql = strSql + " INNER JOIN " + sstrBase_Cont_ + ".diario_det b ON (a.id = b.id_diario)"
        strSql = strSql & " WHERE b.conta_formatada = '" & Replace(scta_contabil, "'", "''") & "'"
        strSql = strSql & " AND a.anomes =" & iAnoMes
        strSql = strSql & " AND b.deb_cred = 'D'"
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                ivl_debito = IIf(IsDBNull(registro.Item("valor")), 0, registro.Item("valor"))
            Next
        Else
            ivl_debito = 0

        End If

        dt = Nothing

        ' Third query is the previous month's closing balance of type 'R'. It is the starting
        ' point if the current month has no stored balance.
        strSql = " SELECT SUM(saldo_atual) as saldo FROM " + sstrBase_Cont_ + ".saldo WHERE anomes = " & iAnoMesAnterior & " AND conta_formatada =  '" + Replace(scta_contabil, "'", "''") + "' AND  tipo = 'R' "
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                isaldo_atual = IIf(IsDBNull(registro.Item("saldo")), 0, registro.Item("saldo"))
            Next
        Else
            isaldo_atual = ""

        End If

        dt = Nothing

        ' Fourth query is the stored balance of type 'R' for iAnoMes itself.
        strSql = " SELECT SUM(saldo_atual) as saldo "
        strSql = strSql + " FROM " + sstrBase_Cont_ + ".saldo "
        strSql = strSql & " WHERE conta_formatada = '" & Replace(scta_contabil, "'", "''") & "'"
        strSql = strSql & " AND anomes =" & iAnoMes
        strSql = strSql & " AND tipo = 'R'"
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                acumulado = IIf(IsDBNull(registro.Item("saldo")), 0, registro.Item("saldo"))
                ' A zero or NULL stored balance is rebuilt as previous balance + debits - credits.
                ' For example, 1000 + (300 - 200) gives 1100. A non-zero stored balance is
                ' returned as is.
                If acumulado = 0 Then
                    acumulado = (isaldo_atual + (ivl_debito - ivl_credito))
                    fValorContabilidade = CStr(acumulado) & ";" & scta_contabil & ";" & sdescricao

                Else
                    fValorContabilidade = IIf(IsDBNull(registro.Item("saldo")), 0, registro.Item("saldo")) & ";" & scta_contabil & ";" & sdescricao
                End If

            Next
        Else
            fValorContabilidade = ""
        End If

    End Function

    ''' <summary>
    ''' Reads conta_faturamento for a class code. The code is concatenated unquoted, so it must be
    ''' numeric text such as "9100". NULL or no match gives "", and with several rows the last one
    ''' wins.
    ''' </summary>
    Private Function sRetornaConta(ByVal sClasse As String) As String
        Dim strSql As String
        strSql = "SELECT conta_faturamento FROM classe WHERE codigo = " & sClasse
        ' Class lookups go through objAtualizaBancoDados, while the ledger queries use
        ' objExecAtualizaBancoDados. Both still write into the same dt.
        objAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                sRetornaConta = IIf(IsDBNull(registro.Item("conta_faturamento")), "", registro.Item("conta_faturamento"))
            Next
        Else
            sRetornaConta = ""
        End If

    End Function

    ''' <summary>
    ''' Same lookup pattern as sRetornaConta, but returns the class description.
    ''' </summary>
    Private Function sRetornaDescricao(ByVal sClasse As String) As String
        Dim strSql As String
        strSql = "SELECT descricao FROM classe WHERE codigo = " & sClasse
        objAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                sRetornaDescricao = IIf(IsDBNull(registro.Item("descricao")), "", registro.Item("descricao"))
            Next
        Else
            sRetornaDescricao = ""
        End If

    End Function

    ''' <summary>
    ''' Finds the municipality's billing account by name. The name is quoted, with embedded
    ''' apostrophes doubled. Both company branches build the same query.
    ''' </summary>
    Private Function sRetornaContaIluminacaoPublica(ByVal sClasse As String) As String
        Dim strSql As String
        If gstrEmpresa_Sigla = "ALNETO" Then
            strSql = "SELECT conta_faturamento FROM munic WHERE nome = '" & Replace(sClasse, "'", "''") & "'"
        Else
            strSql = "SELECT conta_faturamento FROM munic WHERE nome = '" & Replace(sClasse, "'", "''") & "'"
        End If

        objAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                sRetornaContaIluminacaoPublica = IIf(IsDBNull(registro.Item("conta_faturamento")), "", registro.Item("conta_faturamento"))
            Next
        Else
            sRetornaContaIluminacaoPublica = ""
        End If

    End Function

    ''' <summary>
    ''' Resets the export checkboxes to unchecked on every change, so a choice made under one option
    ''' never carries into another.
    ''' </summary>
    Private Sub cmbOpcao_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOpcao.SelectedIndexChanged
        ' Index 1 is the only option that offers the bank filter together with the spreadsheet and
        ' accounting exports and the file-path button.
        If cmbOpcao.SelectedIndex = 1 Then
            Me.cmbbancos.Visible = True
            ' Index 0 of the bank combo is the "all banks" entry that CabecaRel checks for.
            Me.cmbbancos.SelectedIndex = 0
            Me.chkPlanilha.Checked = False
            Me.chkPlanilha.Visible = True
            Me.chkcontabilidade.Checked = False
            Me.chkcontabilidade.Visible = True
            Me.cmdArquivo.Enabled = True
        ElseIf cmbOpcao.SelectedIndex = 2 Then
            Me.cmbbancos.Visible = True
            Me.cmbbancos.SelectedIndex = 0

            Me.chkPlanilha.Checked = False
            Me.chkPlanilha.Visible = False
            Me.chkcontabilidade.Checked = False
            Me.chkcontabilidade.Visible = False

            Me.cmdArquivo.Enabled = False
        Else
            Me.cmbbancos.Visible = False
            Me.chkPlanilha.Checked = False
            Me.chkPlanilha.Visible = False
            Me.chkcontabilidade.Checked = False
            Me.chkcontabilidade.Visible = False
            Me.cmdArquivo.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same balance calculation as fValorContabilidade, but the account and description come from
    ''' the fee code sTaxa instead of a class prefix.
    ''' </summary>
    Private Function fValorContabilidadeTaxas(ByVal sTaxa As String, ByVal iAnoMes As Integer) As String
        Dim strSql As String
        Dim sstrBase_Cont As String
        Dim sstrBase_Cont_ As String
        Dim iAnoMesAnterior As Integer
        Dim scta_contabil As String
        Dim sdescricao As String
        Dim ivl_credito As Double
        Dim ivl_debito As Double
        Dim isaldo_atual As Double
        Dim acumulado As Double
        Dim imes As Integer

        sstrBase_Cont = "CTB"
        sstrBase_Cont_ = sstrBase_Cont + "_" + gstrEmpresa_Sigla
        iAnoMesAnterior = iAnoMes
        ' Previous-month rule as above: January subtracts 89 to reach December of the prior year.
        imes = Mid(iAnoMes, 5, 2)
        If imes = 1 Then
            iAnoMesAnterior = iAnoMes - 89
        Else
            iAnoMesAnterior = iAnoMes - 1
        End If

        scta_contabil = ""
        ' Looked up before any ledger query, because the lookup overwrites the shared dt.
        scta_contabil = sRetornaContaTaxas(sTaxa, "", "")
        sdescricao = sRetornaDescricaoTaxa(sTaxa)

        ' Credit total for the month, with NULL read as 0.
        strSql = "Select SUM(b.valor) As valor" & " FROM " + sstrBase_Cont_ + ".diario a "
        strSql = strSql + " INNER JOIN " + sstrBase_Cont_ + ".diario_det b ON (a.id = b.id_diario)"
        strSql = strSql & " WHERE b.conta_formatada = '" & Replace(scta_contabil, "'", "''") & "'"
        strSql = strSql & " AND a.anomes =" & iAnoMes
        strSql = strSql & " AND b.deb_cred = 'C'"
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                ivl_credito = IIf(IsDBNull(registro.Item("valor")), 0, registro.Item("valor"))
            Next
        Else
            ivl_credito = 0

        End If

        dt = Nothing


        ' Debit total for the month.
        strSql = "Select SUM(b.valor) As valor" & " FROM " + sstrBase_Cont_ + ".diario a "
        strSql = strSql + " INNER JOIN " + sstrBase_Cont_ + ".diario_det b ON (a.id = b.id_diario)"
        strSql = strSql & " WHERE b.conta_formatada = '" & Replace(scta_contabil, "'", "''") & "'"
        strSql = strSql & " AND a.anomes =" & iAnoMes
        strSql = strSql & " AND b.deb_cred = 'D'"
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                ivl_debito = IIf(IsDBNull(registro.Item("valor")), 0, registro.Item("valor"))
            Next
        Else
            ivl_debito = 0

        End If

        dt = Nothing

        ' Previous month's 'R' balance, used only if the current month's balance is zero.
        strSql = " SELECT SUM(saldo_atual) as saldo FROM " + sstrBase_Cont_ + ".saldo WHERE anomes = " & iAnoMesAnterior & " AND conta_formatada =  '" + Replace(scta_contabil, "'", "''") + "' AND  tipo = 'R' "
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                isaldo_atual = IIf(IsDBNull(registro.Item("saldo")), 0, registro.Item("saldo"))
            Next
        Else
            isaldo_atual = ""

        End If

        dt = Nothing

        ' Current month's stored 'R' balance.
        strSql = " SELECT SUM(saldo_atual) as saldo "
        strSql = strSql + " FROM " + sstrBase_Cont_ + ".saldo "
        strSql = strSql & " WHERE conta_formatada = '" & Replace(scta_contabil, "'", "''") & "'"
        strSql = strSql & " AND anomes =" & iAnoMes
        strSql = strSql & " AND tipo = 'R'"
        objExecAtualizaBancoDados.QUERY_NAME = strSql
        dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
        If dt.Rows.Count > 0 Then
            For Each registro As DataRow In dt.Rows
                acumulado = IIf(IsDBNull(registro.Item("saldo")), 0, registro.Item("saldo"))
                ' Zero means no stored balance, so it is rebuilt from the previous balance plus
                ' debits minus credits. For example, 500 + (0 - 120) gives 380.
                If acumulado = 0 Then
                    acumulado = (isaldo_atual + (ivl_debito - ivl_credito))
                    fValorContabilidadeTaxas = CStr(acumulado) & ";" & scta_contabil & ";" & sdescricao

                Else
                    fValorContabilidadeTaxas = IIf(IsDBNull(registro.Item("saldo")), 0, registro.Item("saldo")) & ";" & scta_contabil & ";" & sdescricao

                End If

            Next
        Else
            fValorContabilidadeTaxas = ""
        End If

    End Function

    ''' <summary>
    ''' NomeArquivo runs first because istrNmArq is read right after it to name the output file.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try
            NomeArquivo()
            Dim sRetorno As DialogResult = Me.fbdTsee.ShowDialog
            ' The chosen folder gets a trailing backslash, so the path becomes folder\name.XLS.
            Dim sdir As String = fbdTsee.SelectedPath & "\"

            Me.txtArquivo.Text = sdir & istrNmArq & ".XLS"

        Catch ex As Exception
            ' Errors are reported through Err.Description and name this routine in the message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

End Class
