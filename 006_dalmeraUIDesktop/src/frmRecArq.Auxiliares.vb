' Supporting routines for the bank payment file form: code-to-description lookups, text box focus
' handling, toggling controls during long work, filling the file-sequence combo, and writing a
' payment date and amount into a consumption record. CarregaComboSeqArq and AtualConsumos both
' build SQL text, hand it to the shared objAtualizaBancoDados or objExecAtualizaBancoDados entity,
' and run it through the matching repository. Query results land in the shared form fields dt and
' dt2, so each call overwrites what the previous query left there. LigDes is meant to wrap lengthy
' processing, first with False and then with True, so the user cannot start a second action
' meanwhile.
Imports System.Windows.Forms
Imports MSFlexGridLib
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form
    '**************************************************************
    'Objetivo.....: Controlar as operações do arquivo de pagamento
    '**************************************************************

    ' entidade
    ' repositorio

    ' entidade
    ' repositorio

    Private Function ArCodToDescri(ByVal astrArCod As String, Optional ByVal sTipo As String = "") As String

        ' The result depends on the pair (sTipo, code); the same code means different things per
        ' table, e.g. "3" gives "Internet c/fatura" with no type, "Agências CAIXA" with "C", and
        ' "Tarifa de Desistência" with any other type.
        Try
            ' carrega com o conteúdo do código do arquivo... arrec
            Select Case sTipo
                ' An empty type uses digits "1"-"6" for payments with an invoice and letters
                ' "a"-"f" for those without; matching is case-sensitive, so "A" finds nothing.
                Case ""
                    Select Case astrArCod
                        Case "1" : ArCodToDescri = "Guichê de Caixa c/fatura"
                        Case "2" : ArCodToDescri = "Arrec. Eletrônica c/fatura"
                        Case "3" : ArCodToDescri = "Internet c/fatura"
                        Case "4" : ArCodToDescri = "Outros meios c/fatura"
                        Case "5" : ArCodToDescri = "Lotérica/Ag. Arrecadador c/fatura"
                        Case "6" : ArCodToDescri = "Telefone c/fatura"
                        Case "a" : ArCodToDescri = "Guichê de Caixa s/fatura"
                        Case "b" : ArCodToDescri = "Arrec. Eletrônica s/fatura "
                        Case "c" : ArCodToDescri = "Internet s/fatura"
                        Case "d" : ArCodToDescri = "Lotérica/Ag. Arrecadador s/fatura"
                        Case "e" : ArCodToDescri = "Telefone s/fatura"
                        Case "f" : ArCodToDescri = "Outros meios s/fatura"
                    End Select
                ' With type "C", multi-digit codes must arrive without leading zeros; "02" does
                ' not match "2".
                Case "C"
                    Select Case astrArCod
                        Case "2" : ArCodToDescri = "Unidade Lotérica"
                        Case "3" : ArCodToDescri = "Agências CAIXA"
                        Case "4" : ArCodToDescri = "Compensação Eletrônica"
                        Case "6" : ArCodToDescri = "Internet Banking"
                        Case "7" : ArCodToDescri = "Correspondente CAIXA Aqui"
                        Case "8" : ArCodToDescri = "Em Cartório"
                        Case "61" : ArCodToDescri = "PIX CAIXA"
                        Case "62" : ArCodToDescri = "PIX Outros Bancos"
                    End Select
                ' Any code not listed in the chosen table leaves the function's return value
                ' unset, so the caller receives Nothing rather than an empty string.
                Case Else
                    Select Case astrArCod
                        Case "3" : ArCodToDescri = "Tarifa de Desistência"
                        Case "4" : ArCodToDescri = "Tarifa de Protesto"
                        Case "8" : ArCodToDescri = "Custas de Protesto"
                        Case "9" : ArCodToDescri = "Baixa Cancelada"
                        Case "11" : ArCodToDescri = "Forma de Cadastramento do Título Inválido"
                        Case "21" : ArCodToDescri = "Tarifa de Gravação Eletrônica = CRA"
                        Case "28" : ArCodToDescri = "Código do Desconto Inválido"
                        Case "29" : ArCodToDescri = "Valor do Desconto Maior ou Igual ao Valor do Título"
                        Case "30" : ArCodToDescri = "Desconto a Conceder Não Confere"
                        Case "31" : ArCodToDescri = "Concessão de Desconto - Já Existe Desconto Anterior"
                        Case "35" : ArCodToDescri = "Sem Informação"
                        Case "39" : ArCodToDescri = "Pedido de Protesto/Negativação Não Permitido para o Título"
                        Case "40" : ArCodToDescri = "Título com Ordem de Protesto/Negativação Emitida"
                        Case "41" : ArCodToDescri = "Pedido de Cancelamento/Sustação para Títulos sem Instrução de Negativação/Protesto"
                        Case "59" : ArCodToDescri = "Data da Multa Inválida"
                        Case "79" : ArCodToDescri = "Data Juros de Mora Inválido"
                        Case "80" : ArCodToDescri = "Data do Desconto Inválida"
                    End Select
            End Select
        Catch Excecao As Exception
            ' Only a message is shown; the caller still gets Nothing.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ArCodToDescri", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Selecting the whole text on entry means the first keystroke replaces the old month/year
    ''' instead of inserting into it.
    ''' </summary>
    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try
            'Seleciona todo o texto do TextBox
            Me.txtMesAno.SelectionStart = 0
            Me.txtMesAno.SelectionLength = Len(Me.txtMesAno.Text)
        Catch Excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        ' The typed text is reformatted by FormataData when focus leaves, so later queries read
        ' the formatted value.
        txtMesAno.Text = FormataData(txtMesAno, 1) 'Configura um formato para o TextBox
    End Sub

    ''' <summary>
    ''' True re-enables the controls with the normal cursor; False locks them and shows the wait
    ''' cursor while work runs.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            ' Turning Redraw off stops the grid repainting on every cell change while it is being
            ' filled, which keeps bulk loads fast.
            Me.mfgDados.Redraw = ablnModo
            Me.cmdAnalis.Enabled = ablnModo
            ' The execute button stays off when the grid has only one row (the header), so
            ' processing cannot start with nothing loaded.
            Me.cmdExec.Enabled = IIf(Me.mfgDados.Rows > 1, ablnModo, False)
            Me.cmdImpGeral.Enabled = ablnModo
            Me.cmdProcura.Enabled = ablnModo
            Me.cmdBuscaDtArq.Enabled = ablnModo
            Me.cmdFechar.Enabled = ablnModo
            Me.txtArq.Enabled = ablnModo
            Me.cmbBanco.Enabled = ablnModo
            Me.txtMesAno.Enabled = ablnModo
            Me.cmbSeqArq.Enabled = ablnModo
            Me.dtpArquivo.Enabled = ablnModo
            Me.dtpPagto.Enabled = ablnModo
            Me.Cursor = IIf(ablnModo, System.Windows.Forms.Cursors.Default, System.Windows.Forms.Cursors.WaitCursor)
            ' Lets the window repaint at once so the disabled state and cursor appear before the
            ' blocking work starts.
            Application.DoEvents()
        Catch Excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A type of 0 lists sequences by file date from the header table; any other value lists them
    ''' by payment or debit date from the items table.
    ''' </summary>
    Private Sub CarregaComboSeqArq(ByVal aintTipo As Short)

        Dim strSQL As String
        Dim ValorCombo As Integer

        Try
            ' Clearing first keeps repeated calls, such as after a date change, from piling up
            ' duplicate entries.
            Me.cmbSeqArq.Items.Clear()

            strSQL = ""
            strSQL = strSQL & "SELECT distinct(seqarquivo)  "

            ' "Guiche" selects the collection (_arr) tables; any other service type selects the
            ' debit (_deb) tables, whose item date column is datadbto.
            If Me.strTipoServ = "Guiche" Then
                If aintTipo = 0 Then
                    strSQL = strSQL & "  FROM `bxarqbco_arr` "
                    strSQL = strSQL & " WHERE `datarquivo` = '" & VB6.Format(Me.dtpArquivo.Value, "yyyy-MM-dd") & "' "
                Else
                    strSQL = strSQL & "  FROM `bxarqbco_arr_itens` "
                    strSQL = strSQL & " WHERE `datapgto` = '" & VB6.Format(Me.dtpPagto.Value, "yyyy-MM-dd") & "' "
                End If
            Else
                If aintTipo = 0 Then
                    strSQL = strSQL & "  FROM `bxarqbco_deb` "
                    strSQL = strSQL & " WHERE `datarquivo` = '" & VB6.Format(Me.dtpArquivo.Value, "yyyy-MM-dd") & "' "
                Else
                    strSQL = strSQL & "  FROM `bxarqbco_deb_itens` "
                    strSQL = strSQL & " WHERE `datadbto` = '" & VB6.Format(Me.dtpPagto.Value, "yyyy-MM-dd") & "' "
                End If
            End If

            ' The bank filter is added after either branch, so every variant is limited to the
            ' current bank.
            strSQL = strSQL & "   AND `banid`      =  " & Me.iintBanID & " "

            objAtualizaBancoDados.QUERY_NAME = strSQL

            ' The result replaces the form-level dt, discarding whatever an earlier query left
            ' there.
            Me.dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In Me.dt.Rows
                    ' A null sequence is shown as "0" instead of being skipped.
                    ValorCombo = IIf(IsDBNull(dr("seqarquivo")), 0, dr("seqarquivo"))
                    Me.cmbSeqArq.Items.Add(CStr(ValorCombo))
                Next
            End If

        Catch Excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaComboSeqArq", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The parameters are ByVal, so replacing zona, livro and conta below never changes the
    ''' caller's values.
    ''' </summary>
    Private Sub AtualConsumos(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String _
                              , ByVal astrMesAno As String, ByVal adtePagto As Date, ByVal adblValor As Double, Optional ByVal adblNumnf As Double = 0)

        Dim strSQL As String
        Dim i As Short
        Dim iNumMs As Short

        Try

            ' For old remittances the account key comes from the NF record matching the invoice
            ' number and month/year, not from the arguments.
            If chkRemessaAntiga.Checked = True Then
                strSQL = ""
                strSQL = strSQL & "SELECT * "
                strSQL = strSQL & "  FROM `NF` "
                strSQL = strSQL & " WHERE `numnf` = " & adblNumnf & " "
                strSQL = strSQL & "   AND `mesano` = '" & TextoSql(astrMesAno) & "'"

                objAtualizaBancoDados.QUERY_NAME = strSQL

                Me.dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt2.Rows.Count > 0 Then
                    For Each drCons As DataRow In Me.dt2.Rows
                        ' Null columns fall back to "000", "00" and "00"; if several rows match,
                        ' the last row's values are kept.
                        astrZona = Trim(IIf(IsDBNull(drCons("Zona")), "000", drCons("Zona")))
                        astrLivro = Trim(IIf(IsDBNull(drCons("Livro")), "00", drCons("Livro")))
                        astrConta = Trim(IIf(IsDBNull(drCons("Conta")), "00", drCons("Conta")))
                    Next
                End If
            End If

            ' 12 acts as a "not found" marker, since valid slots are 0 to 11.
            iNumMs = 12 'Número total de meses

            ' The twelve mesano0..mesano11 columns are searched from 11 down, so the
            ' highest-numbered slot holding the month/year wins.
            For i = 11 To 0 Step -1
                strSQL = ""
                strSQL = strSQL & "SELECT * "
                strSQL = strSQL & "  FROM `consumos`  "
                strSQL = strSQL & " WHERE mesano" & i & " = '" & TextoSql(astrMesAno) & "' "
                'MESANO
                If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                    strSQL = strSQL & "   AND zona = '" & TextoSql(astrZona) & "' "
                    strSQL = strSQL & "   AND livro = '" & TextoSql(astrLivro) & "' "
                    strSQL = strSQL & "   AND conta = '" & TextoSql(astrConta) & "' "
                Else
                    strSQL = strSQL & "   AND conta = '" & TextoSql(astrConta) & "' "
                End If

                objAtualizaBancoDados.QUERY_NAME = strSQL

                Me.dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt.Rows.Count > 0 Then
                    ' Setting i to 0 makes Next step it to -1, which ends the loop after the first
                    ' match; e.g. no match at 11-8 but a match at 7 gives iNumMs = 7.
                    iNumMs = i
                    i = 0
                End If
            Next i

            'Se achou algum consumo com o mês/ano da fatura correspondente
            If iNumMs < 12 Then
                strSQL = ""
                strSQL = strSQL & "UPDATE `consumos` SET "
                strSQL = strSQL & "       datapag" & iNumMs & " = '" & VB6.Format(adtePagto, "yyyy-MM-dd") & "', "
                ' The Double is turned into text using the regional decimal separator, so a comma
                ' is swapped for a dot; 123,45 becomes 123.45 in the SQL.
                strSQL = strSQL & "       valor" & iNumMs & " = " & Replace(adblValor, ",", ".") & " "

                ' The WHERE clause repeats the search conditions so only rows in the slot that was
                ' found are updated.
                strSQL = strSQL & " WHERE consumos.mesano" & iNumMs & " = '" & TextoSql(astrMesAno) & "' "
                'MESANO
                If gstrEmpresa_Sigla <> "MELVODEX" Or gstrEmpresa_Sigla = "ALNETO" Then
                    strSQL = strSQL & "   AND consumos.zona = '" & TextoSql(astrZona) & "' "
                    strSQL = strSQL & "   AND consumos.livro = '" & TextoSql(astrLivro) & "' "
                    strSQL = strSQL & "   AND consumos.conta = '" & TextoSql(astrConta) & "' "
                Else
                    strSQL = strSQL & "   AND consumos.conta = '" & TextoSql(astrConta) & "' "
                End If

                objExecAtualizaBancoDados.QUERY_NAME = strSQL

                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            End If

        Catch Excecao As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualConsumos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing becomes an empty string, so callers always get text back.
    ''' </summary>
    Private Function TextoSql(ByVal valor As String) As String
        ' Escapa o conteúdo para uso dentro de um literal de texto SQL
        If valor Is Nothing Then Return ""
        ' Backslashes are doubled before quotes are doubled, so the backslash added by the first
        ' replace is not escaped a second time; O'Neil becomes O''Neil and a\b becomes a\\b.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function
End Class
