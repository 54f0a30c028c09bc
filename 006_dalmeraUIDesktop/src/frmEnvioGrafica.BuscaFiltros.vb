' Windows Forms code that prepares a batch of bills for the print shop. cmdBuscar_Click runs
' BuscaFiltros, which reads the bill table named in istrTabela for the chosen month. It fills
' lvsRota and lvsVenc with counts per route and per due date, each list headed by a select-all
' row. The same three checkboxes filter both queries in BuscaFiltros and the bill query built by
' MontaSqlFaturas, so the counts shown match what the full query selects. PreparaCampoGrafica pads
' and cuts values to fixed widths, MontarQuadroIBSCBS builds one text block per bill, and closing
' the form empties the `grafica` table.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmEnvioGrafica
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns a three-line text block for the bill whose numnf equals adblNumNf in table
    ''' astrTabela. Each value comes from the database function buscavaloritem applied to the bill's
    ''' itensserv column with a fixed code. COALESCE turns a missing value into 0, and FORMAT(...,
    ''' 2) gives two decimals. Returns an empty string when no bill matches. When more than one row
    ''' matches, only the first row's single column is used.
    ''' </summary>
    Private Function MontarQuadroIBSCBS(ByVal astrTabela As String,
                                        ByVal adblNumNf As Double) As String

        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objRepartir As New repositorioAtualizaBancoDados
        Dim dtDados As DataTable
        Dim strSql As String

        strSql = ""

        ' CHAR(13), CHAR(10) puts each amount on its own line inside the one returned field. The
        ' CONVERT ... USING latin1 sets the character set of the whole block.
        strSql += " SELECT CONVERT(CONCAT( 'Base de Calculo IBS/CBS: R$ ', FORMAT(COALESCE(buscavaloritem(ft.itensserv, '0802020036'), 0), 2)," & vbCrLf &
                                           "                        CHAR(13), CHAR(10)," & vbCrLf &
                                           "                        'MIBS (', COALESCE(buscavaloritem(ft.itensserv, '0802020035'), 0), '%) - R$ ', FORMAT(COALESCE(buscavaloritem(ft.itensserv, '0802020037'), 0), 2)," & vbCrLf &
                                           "                        CHAR(13), CHAR(10)," & vbCrLf &
                                           "                        'MCBS (', COALESCE(buscavaloritem(ft.itensserv, '0802020038'), 0), '%) - R$ ', FORMAT(COALESCE(buscavaloritem(ft.itensserv, '0802020040'), 0), 2)" & vbCrLf &
                                           ") Using latin1 ) As campo " & vbCrLf
        strSql += String.Format("FROM {0} ft ", astrTabela) & vbCrLf
        ' The number is appended as text, so the value is used exactly as Double-to-String
        ' conversion renders it.
        strSql += "WHERE numnf = " & adblNumNf

        objEntidade.QUERY_NAME = strSql

        dtDados = objRepartir.Consultar(objEntidade)

        ' The function starts as an empty string so the no-row case returns "" rather than
        ' Nothing.
        MontarQuadroIBSCBS = ""

        If dtDados.Rows.Count > 0 Then
            MontarQuadroIBSCBS = dtDados.Rows(0).Item(0).ToString
        End If

    End Function

    ''' <summary>
    ''' Search button handler. LigDes is called with False before the search and with True after it,
    ''' with a wait cursor shown meanwhile. Any message that BuscaFiltros sets is shown afterward,
    ''' and focus then moves to cmdMensagem.
    ''' </summary>
    Private Sub cmdBuscar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdBuscar.Click

        Dim strRetErro As String

        Try

            Cursor = Cursors.WaitCursor

            LigDes(False, 1)

            BuscaFiltros(strRetErro)

            LigDes(True, 1)

            Cursor = Cursors.Default

            ' strRetErro starts as Nothing. In VB, Nothing compares equal to "", so no message
            ' appears unless BuscaFiltros assigned text to it.
            If strRetErro <> "" Then
                MsgBox(strRetErro, MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If

            cmdMensagem.Focus()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both filter lists from grouped counts of group 'B' bills for the month picked in
    ''' dtpMesAno. Each list gets one row per route or due date, with its bill count. If either
    ''' query returns no rows, astrRetErro receives the not-found message. The second query still
    ''' runs when the first finds nothing. Errors are shown in a message box and are not passed back
    ''' through astrRetErro.
    ''' </summary>
    Private Sub BuscaFiltros(ByRef astrRetErro As String)

        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objRepartir As New repositorioAtualizaBancoDados
        Dim itmLista As ListViewItem
        Dim dblQtde As Double
        Dim strMesAno As String
        Dim strVcto As String
        Dim strMesAnoRefer As Integer
        Dim strRota As String
        Dim dtDataVenc As Date
        Dim strSql As String
        Dim dtDados As DataTable

        Try

            strMesAno = VB6.Format(dtpMesAno.Value, "MM/yyyy")
            ' strMesAno is "MM/yyyy". Joining its last four characters with its first two gives
            ' the integer yyyyMM, which is compared with mesano_ref while mesano is compared as
            ' text.
            strMesAnoRefer = CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2))

            ' blnAtualizandoListView stays True while the lists are rebuilt. It is set to False
            ' only around checking each list's first row, and the error path clears it as well.
            blnAtualizandoListView = True

            'ROTAS - INÍCIO'
            With lvsRota
                .Items.Clear()
                .Columns.Clear()
                ' After Columns.Clear the count is zero, so both columns are added again on every
                ' search.
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Rota", CInt(VB6.TwipsToPixelsX(2100)))
                    .Columns.Add("Qtd", CInt(VB6.TwipsToPixelsX(1700)), HorizontalAlignment.Right)
                End If
            End With
            'ROTAS - FIM'

            'VENCIMENTOS - INÍCIO'
            With lvsVenc
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Vcto", CInt(VB6.TwipsToPixelsX(2100)))
                    .Columns.Add("Qtd", CInt(VB6.TwipsToPixelsX(1700)), HorizontalAlignment.Right)
                End If
            End With
            'VENCIMENTOS - FIM'

            lblInfo.Text = " Buscando As faturas por rota de leitura, aguarde... "
            lblInfo.Refresh()

            'ROTAS - INÍCIO'
            strSql = ""
            strSql += "Select `rota_quatro`, COUNT(*) `qtde` "
            strSql += "  FROM " & istrTabela & " "
            strSql += " WHERE `mesano` = '" & strMesAno & "' "
            strSql += "   AND `mesano_ref` = " & strMesAnoRefer & " "
            strSql += "   AND `grupo` = 'B' "

            ' Each unchecked box removes one category of bills: distributed or micro generation,
            ' irrigation/aquaculture, and tarifa branca. Checking a box adds no condition, so
            ' those bills are included alongside the rest.
            If Not chkEnviarGeracaoDistribuida.Checked Then
                strSql += "   AND `micro_geracao` = 0 AND `micro_geracao_distribuida` = 0 "
            End If

            If Not chkEnviarIrrigante.Checked Then
                strSql += "   AND `irrigacao_aquicultura` = 0 "
            End If

            If Not chkEviarTarifaBranca.Checked Then
                strSql += "   AND `tarifa_branca` = 0 "
            End If

            strSql += " GROUP BY `rota_quatro` "
            strSql += " ORDER BY `rota_quatro` ASC "

            objEntidade.QUERY_NAME = strSql
            dtDados = objRepartir.Consultar(objEntidade)

            If dtDados.Rows.Count > 0 Then

                ' BarraProgresso is called once with the row count as the total and then once per
                ' row with 1.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dtDados.Rows.Count, "")

                With lvsRota
                    ' Row 0 is the "Marcar Todas" entry. The routes follow it in ascending
                    ' rota_quatro order, as the query sorts them.
                    .Items.Add("Marcar Todas")
                    .Items(.Items.Count - 1).SubItems.Add("")
                End With

                For Each dr As DataRow In dtDados.Rows

                    ' A null route is listed as "0" and a null count as 0, so every returned group
                    ' gets a row.
                    strRota = CType(IIf(IsDBNull(dr("rota_quatro")) = True, "0", dr("rota_quatro")), String)
                    dblQtde = CType(IIf(IsDBNull(dr("qtde")) = True, 0, dr("qtde")), Double)

                    With lvsRota
                        .Items.Add(strRota)
                        .Items(.Items.Count - 1).SubItems.Add(VB6.Format(dblQtde, "#0"))
                    End With

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

                blnAtualizandoListView = False
                ' Checking row 0 starts with every route selected. The flag is False only while
                ' this one check happens.
                lvsRota.Items(0).Checked = True
                blnAtualizandoListView = True

            Else
                ' Only the message is set here. The route list keeps just its columns, and the
                ' due-date search below still runs.
                astrRetErro = "Não foi possível encontrar faturas com filtros selecionados!"
            End If

            dtDados = Nothing

            'ROTAS - FIM'

            lvsRota.Refresh()
            ' DoEvents lets the route list repaint before the second query blocks the form.
            Application.DoEvents()

            lblInfo.Text = " Buscando as faturas por vencimento, aguarde... "
            lblInfo.Refresh()

            'VENCIMENTOS - INÍCIO'
            strSql = ""
            ' Same filters as the route query, grouped by datavenc instead, so the two lists count
            ' the same set of bills.
            strSql += "SELECT `datavenc`, COUNT(*) `qtde` "
            strSql += "  FROM " & istrTabela & " "
            strSql += " WHERE `mesano` = '" & strMesAno & "' "
            strSql += "   AND `mesano_ref` = " & strMesAnoRefer & " "
            strSql += "   AND `grupo` = 'B' "

            If Not chkEnviarGeracaoDistribuida.Checked Then
                strSql += "   AND `micro_geracao` = 0 AND `micro_geracao_distribuida` = 0 "
            End If

            If Not chkEnviarIrrigante.Checked Then
                strSql += "   AND `irrigacao_aquicultura` = 0 "
            End If

            If Not chkEviarTarifaBranca.Checked Then
                strSql += "   AND `tarifa_branca` = 0 "
            End If

            strSql += " GROUP BY `datavenc` "
            strSql += " ORDER BY `datavenc` ASC"

            objEntidade.QUERY_NAME = strSql
            dtDados = objRepartir.Consultar(objEntidade)

            If dtDados.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dtDados.Rows.Count, "")

                With lvsVenc
                    .Items.Add("Marcar Todos")
                    .Items(.Items.Count - 1).SubItems.Add("")
                End With

                For Each dr As DataRow In dtDados.Rows

                    ' A null due date is replaced by the placeholder date written in the code.
                    ' That date is then recognised by its dd/MM/yyyy text and left out of the
                    ' list.
                    dtDataVenc = CType(IIf(IsDBNull(dr("datavenc")) = True, "1900-01-01", dr("datavenc")), Date)
                    dblQtde = CType(IIf(IsDBNull(dr("qtde")) = True, 0, dr("qtde")), Double)

                    If VB6.Format(dtDataVenc, "dd/MM/yyyy") <> "01/01/1900" Then

                        With lvsVenc
                            .Items.Add(VB6.Format(dtDataVenc, "dd/MM/yyyy"))
                            .Items(.Items.Count - 1).SubItems.Add(VB6.Format(dblQtde, "#0"))
                        End With

                    End If

                    ' Progress still advances for skipped null dates, so the bar reaches the row
                    ' count returned by the query.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

                blnAtualizandoListView = False
                lvsVenc.Items(0).Checked = True

            Else
                astrRetErro = "Não foi possível encontrar faturas com filtros selecionados!"
            End If

            dtDados = Nothing
            'VENCIMENTOS - FIM'

            lblInfo.Text = ""
            lblInfo.Refresh()

        Catch ex As Exception

            ' Clearing the flag here means an error does not leave it True.
            blnAtualizandoListView = False

            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaFiltros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Returns astrCampo trimmed and fitted to exactly aintComprimento characters, filled with the
    ''' first character of astrCaracter. Type 0 drops commas and periods, then left-pads. Type 1
    ''' pads on the right when astrAlinhamento is "D" and on the left otherwise. Both types cut
    ''' longer values to their leftmost characters. Any other type leaves the result as Nothing.
    ''' </summary>
    Private Function PreparaCampoGrafica(astrCampo As String,
                                         aintTipoCampo As Integer,
                                         aintComprimento As Short,
                                         astrCaracter As String,
                                         Optional astrAlinhamento As String = "D") As String

        Try

            astrCampo = Trim(astrCampo)

            Select Case aintTipoCampo

                Case 0	 'NUMÉRICO'

                    ' Example: "1.234,56" with length 10 and fill "0" becomes "123456" and then
                    ' "0000123456". The separators are removed, not moved, so the digits must
                    ' already have the intended decimal places.
                    astrCampo = Replace(astrCampo, ",", "")
                    astrCampo = Replace(astrCampo, ".", "")

                    If Len(astrCampo) > aintComprimento Then
                        ' Cutting keeps the left part, so "12345" at length 3 gives "123",
                        ' dropping the low-order digits.
                        PreparaCampoGrafica = Strings.Left(astrCampo, aintComprimento)
                    Else
                        PreparaCampoGrafica = New String(CType(astrCaracter, Char), aintComprimento - Len(astrCampo)) & astrCampo
                    End If

                Case 1	 'ALFANUMÉRICO'

                    If Len(astrCampo) > aintComprimento Then
                        PreparaCampoGrafica = Strings.Left(astrCampo, aintComprimento)
                    Else

                        If astrAlinhamento = "D" Then
                            ' Example: "ABC" with length 5, fill " " and "D" gives "ABC  ". Any
                            ' other alignment value gives "  ABC".
                            PreparaCampoGrafica = astrCampo & New String(CType(astrCaracter, Char), aintComprimento - Len(astrCampo))
                        Else
                            PreparaCampoGrafica = New String(CType(astrCaracter, Char), aintComprimento - Len(astrCampo)) & astrCampo
                        End If

                    End If

            End Select

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreparaCampoGrafica", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' When the form closes, every row of the `grafica` table is deleted. Any failure is reported
    ''' in a message box and the form still closes.
    ''' </summary>
    Private Sub frmEnvioGrafica_FormClosed(
            eventSender As Object,
            eventArgs As FormClosedEventArgs
    ) Handles Me.FormClosed

        Dim enty As New entidadeAtualizaBancoDados
        Dim repo As New repositorioAtualizaBancoDados

        Try

            enty.QUERY_NAME = "DELETE FROM `grafica`"
            repo.Execute(enty)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEnvioGrafica_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lvsVenc_ItemCheck(eventSender As Object, eventArgs As ItemCheckEventArgs)

        Try

            With lvsVenc.Items(eventArgs.Index)

                If .Text = "Marcar Todos" Then
                    With lvsVenc
                        Dim intContControle As Short
                        If eventArgs.NewValue = CheckState.Checked Then
                            ' Setting Checked raises ItemCheck again for each row. Those calls see
                            ' NewValue Checked on a row other than row 0, so they do nothing more.
                            For intContControle = 1 To .Items.Count - 1
                                .Items(intContControle).Checked = True
                            Next
                        End If
                    End With
                Else
                    If eventArgs.NewValue <> CheckState.Checked Then
                        ' This raises ItemCheck for row 0 with NewValue Unchecked. The select-all
                        ' branch then does nothing, so the calls do not repeat.
                        lvsVenc.Items(0).Checked = False
                    End If
                End If

            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvsVenc_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnArquivo_Click(eventSender As Object, eventArgs As EventArgs) Handles btnArquivo.Click

        Try

            ' Cancelling the folder dialog leaves istrCaminho and txtArquivo unchanged.
            If fbdGrafica.ShowDialog() <> DialogResult.OK Then Exit Sub
            ' The description is set after ShowDialog, so it appears the next time the dialog is
            ' opened.
            fbdGrafica.Description = "Arquivo de Remessa para Gráfica."
            istrCaminho = fbdGrafica.SelectedPath & "\"
            ' The file name is built from the selected folder plus a fixed prefix and the month as
            ' MM_yyyy.
            txtArquivo.Text = istrCaminho & "ARQ_GRAFICA_FAT_" & dtpMesAno.Value.ToString("MM_yyyy") & ".TXT"

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: btnArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the full SELECT for the month's group 'B' bills. It joins class, reminder, overdue,
    ''' customer, grouping unit, circuit, consumer and pix data onto the bill table in istrTabela.
    ''' The filters from MontaFiltros and MontaFiltroClasse("ft") are appended before the ORDER BY.
    ''' On error it shows a message and returns Nothing.
    ''' </summary>
    Private Function MontaSqlFaturas() As String

        Dim strMesAno As String
        Dim strFiltroAux As String
        Dim strFiltroDadosComplClasse As String
        Dim strFiltroDados As String
        Dim strFiltroOrdem As String

        strMesAno = VB6.Format(dtpMesAno.Value, "MM/yyyy")

        Try

            strFiltroAux = "SELECT " & vbCrLf

            'DADOS DA FATURA E DEBITOS'
            strFiltroAux += "`ft`.`zona` `ft_zona`, " & vbCrLf
            strFiltroAux += "`ft`.`livro` `ft_livro`, " & vbCrLf
            strFiltroAux += "`ft`.`conta` `ft_conta`, " & vbCrLf
            ' ft_rota is the route and the unit's sequence, each left-padded with zeros to four
            ' characters. For example, route 7 and sequence 12 give "00070012".
            strFiltroAux += "CONCAT(LPAD(`ft`.`rota`, 4, '0'), LPAD(`uc`.`sequencia`, 4, '0')) `ft_rota`, " & vbCrLf
            strFiltroAux += "`uc`.`sequencia` `ft_sequencia`, " & vbCrLf
            strFiltroAux += "`ft`.`agrupa` `ft_agrupa`, " & vbCrLf
            strFiltroAux += "`ft`.`agrupa_caderno` `ft_agrupa_caderno`, " & vbCrLf
            strFiltroAux += "`ft`.`agrupa_sequencia` `ft_agrupa_sequencia`, " & vbCrLf
            strFiltroAux += "`uc`.`id_aneel_m`, " & vbCrLf
            ' When the unit has no grouping unit, the left join yields null and the unit's own
            ' route is used.
            strFiltroAux += "COALESCE(`uc_agrupada`.`rota`, `uc`.`rota`) AS `rota_agrupada`, " & vbCrLf
            ' Ranks each bill for sorting. LPAD to 4 then RPAD to 5 with '0' appends a zero digit,
            ' so sequence 12 becomes 120. A unit in a grouping takes its grouping unit's sequence
            ' plus 1 (121), so it sorts right after that unit. LPAD cuts sequences longer than 4
            ' digits to their first four characters.
            strFiltroAux += "CAST(COALESCE(RPAD(LPAD(`uc_agrupada`.`sequencia`, 4, '0'), 5, '0') + 1, RPAD(LPAD(`uc`.`sequencia`, 4, '0'), 5, '0')) AS UNSIGNED) AS `sequencia_agrupada`, " & vbCrLf
            strFiltroAux += "`ft`.`caderno` `ft_caderno`, " & vbCrLf
            strFiltroAux += "`ft`.`caderno_sequencia` `ft_caderno_sequencia`, " & vbCrLf
            strFiltroAux += "`ft`.`numnf` `ft_numnf`, " & vbCrLf
            strFiltroAux += "`ft`.`mesano` `ft_mesano`, " & vbCrLf
            strFiltroAux += "`ft`.`mesano_ref` `ft_mesano_ref`, " & vbCrLf
            strFiltroAux += "`ft`.`cons_id` `ft_cons_id`, " & vbCrLf
            strFiltroAux += "`ft`.`unid_id` `ft_unid_id`, " & vbCrLf
            strFiltroAux += "`ft`.`banident` `ft_banident`, " & vbCrLf
            strFiltroAux += "`ft`.`fase` `ft_fase`, " & vbCrLf
            strFiltroAux += "`ft`.`tensao` `ft_tensao` , " & vbCrLf
            strFiltroAux += "`ft`.`num_med` `ft_num_med`, " & vbCrLf
            strFiltroAux += "`ft`.`const_med` `ft_const_med`, " & vbCrLf
            strFiltroAux += "`ft`.`datavenc` `ft_datavenc`, " & vbCrLf
            strFiltroAux += "`ft`.`dataapr` `ft_dataapr`, " & vbCrLf
            strFiltroAux += "`ft`.`dataleit` `ft_dataleit`, " & vbCrLf
            strFiltroAux += "`ft`.`dataleitant` `ft_dataleitant`, " & vbCrLf
            strFiltroAux += "`ft`.`dataproxleit` `ft_dataproxleit`, " & vbCrLf
            strFiltroAux += "`ft`.`cfop` `ft_cfop`, " & vbCrLf
            strFiltroAux += "`ft`.`ta` `ft_ta`, " & vbCrLf
            strFiltroAux += "`ft`.`grupo` `ft_grupo`, " & vbCrLf
            strFiltroAux += "`ft`.`codclas` `ft_codclas`, " & vbCrLf
            strFiltroAux += "`ft`.`dias` `ft_dias`, " & vbCrLf
            strFiltroAux += "`ft`.`valortot` `ft_valortot`, " & vbCrLf
            strFiltroAux += "`ft`.`valorliq` `ft_valorliq`, " & vbCrLf
            strFiltroAux += "`ft`.`nsu` `ft_nsu`, " & vbCrLf
            strFiltroAux += "`ft`.`codhash` `ft_codhash`, " & vbCrLf
            strFiltroAux += "`ft`.`codbarra` `ft_codbarra`, " & vbCrLf
            strFiltroAux += "`ft`.`dvcodbarra` `ft_dvcodbarra`, " & vbCrLf
            strFiltroAux += "`ft`.`mensagem_bandeira` `ft_mensagem_bandeira`, " & vbCrLf
            strFiltroAux += "`ft`.`itensimp` `ft_itensimp`, " & vbCrLf
            strFiltroAux += "`ft`.`itensserv` `ft_itensserv`, " & vbCrLf

            'DADOS DA CLASSE'
            strFiltroAux += "`cl`.`descricao` `cl_descricao`, " & vbCrLf

            'DADOS CADASTRAIS DO CONSUMIDOR'
            strFiltroAux += "`uc`.`nome` `uc_nome`, " & vbCrLf
            strFiltroAux += "`uc`.`uf` `uc_uf`, " & vbCrLf
            strFiltroAux += "`uc`.`cep` `uc_cep`, " & vbCrLf
            strFiltroAux += "`uc`.`cidade` `uc_cidade`, " & vbCrLf
            strFiltroAux += "`uc`.`bairro` `uc_bairro`, " & vbCrLf
            strFiltroAux += "`uc`.`end` `uc_end`, " & vbCrLf
            strFiltroAux += "`uc`.`numero` `uc_numero`, " & vbCrLf
            strFiltroAux += "`uc`.`complement` `uc_complement`, " & vbCrLf
            strFiltroAux += "`uc`.`quadra` `uc_quadra`, " & vbCrLf
            strFiltroAux += "`uc`.`lote` `uc_lote`, " & vbCrLf
            strFiltroAux += "`uc`.`circuito` `uc_circuito`, " & vbCrLf
            strFiltroAux += "`uc`.`entrega` `uc_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`uf_entrega` `uc_uf_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`cep_entrega` `uc_cep_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`cid_entrega` `uc_cid_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`bai_entrega` `uc_bai_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`end_entrega` `uc_end_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`num_entrega` `uc_num_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`compl_entrega` `uc_compl_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`qua_entrega` `uc_qua_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`lot_entrega` `uc_lot_entrega`, " & vbCrLf
            strFiltroAux += "`uc`.`cpf_cnpj` `uc_cpf_cnpj`, " & vbCrLf
            strFiltroAux += "`uc`.`insc` `uc_insc`, " & vbCrLf
            strFiltroAux += "`uc`.`rg` `uc_rg`, " & vbCrLf
            strFiltroAux += "`uc`.`agenc` `uc_agenc`, " & vbCrLf
            strFiltroAux += "`uc`.`cc` `uc_cc`, " & vbCrLf
            strFiltroAux += "`uc`.`conjuge_fatura` `uc_conjuge_fatura`, " & vbCrLf

            'DADOS DO REAVISO'
            strFiltroAux += "`re`.`descricao` `re_descricao`, " & vbCrLf

            'DADOS DOS ATRASADOS'
            strFiltroAux += "`fa`.`qtde` `fa_qtde`, " & vbCrLf
            strFiltroAux += "`fa`.`valor` `fa_valor`, " & vbCrLf

            'DADOS DA DECLARAÇÃO DE QUITAÇÃO DE DÉBITOS'
            If chkDeclQuitDeb.CheckState = CheckState.Checked Then
                strFiltroAux += "`db`.`ano` `db_ano`, " & vbCrLf
                strFiltroAux += "`db`.`datavenc_menor` `db_menor`, " & vbCrLf
                strFiltroAux += "`db`.`datavenc_maior` `db_maior`, " & vbCrLf
            Else
                strFiltroAux += "0 `db_ano`, " & vbCrLf
                strFiltroAux += "'1900-01-01' `db_menor`, " & vbCrLf
                strFiltroAux += "'1900-01-01' `db_maior`, " & vbCrLf
            End If

            'CONJUNTO'
            strFiltroAux += "`cj`.`id_conjunto` `cj_id_conjunto`, " & vbCrLf
            strFiltroAux += "`cj`.`nome` `cj_nome`, " & vbCrLf
            'CONSUMIDOR'
            strFiltroAux += "`cons`.`nome_conjuge` `cons_nome_conjuge`, " & vbCrLf
            ' Last column, so it has no trailing comma before FROM.
            strFiltroAux += "`pix`.`pixleitura` AS `pix` " & vbCrLf

            strFiltroDadosComplClasse = "  FROM " & istrTabela & " `ft` " & vbCrLf
            strFiltroDadosComplClasse += "LEFT JOIN `classe` `cl` ON(`cl`.`codigo` = `ft`.`codclas`) " & vbCrLf
            ' The subquery is grouped by cons_id and unid_id, so there is one reminder row per
            ' consumer and unit and the join does not repeat bills.
            strFiltroDadosComplClasse += "LEFT JOIN (SELECT * FROM `Aux_reaviso_grafica` GROUP BY `cons_id`, `unid_id`) `re` ON(`re`.`unid_id` = `ft`.`unid_id` AND `re`.`cons_id` = `ft`.`cons_id`) " & vbCrLf
            strFiltroDadosComplClasse += "LEFT JOIN `Aux_fatabe_grafica`  `fa` ON(`fa`.`unid_id` = `ft`.`unid_id`) " & vbCrLf

            If chkDeclQuitDeb.CheckState = CheckState.Checked Then
                strFiltroDadosComplClasse += "LEFT JOIN `declaracao_debito` `db` ON(`db`.`cons_id` = `ft`.`cons_id` AND " & vbCrLf
                strFiltroDadosComplClasse += "                                                           `db`.`zona` = `ft`.`zona` AND " & vbCrLf
                strFiltroDadosComplClasse += "                                                           `db`.`livro` = `ft`.`livro` AND " & vbCrLf
                strFiltroDadosComplClasse += "                                                           `db`.`conta` = `ft`.`conta` AND " & vbCrLf
                ' The declaration year comes from dtpAnoDecQuiDeb, separate from the billing
                ' month.
                strFiltroDadosComplClasse += "                                                           `db`.`ano` = " & VB6.Format(dtpAnoDecQuiDeb.Value, "yyyy") & ") " & vbCrLf
            End If

            ' These two joins add no line break. The closing parenthesis separates each one from
            ' the next LEFT JOIN.
            strFiltroDadosComplClasse += "LEFT JOIN `uc_faturamento` `uc` ON (`uc`.`zona` = `ft`.`zona` AND `uc`.`livro` = `ft`.`livro` AND `uc`.`conta` = `ft`.`conta` AND `uc`.`id` = `ft`.`unid_id` AND `uc`.`cons_id` = `ft`.`cons_id`)"
            ' Joins the unit named by the bill unit's agrupa_zona, agrupa_livro and agrupa_conta.
            ' Its route and sequence feed rota_agrupada and sequencia_agrupada.
            strFiltroDadosComplClasse += "LEFT JOIN `uc_faturamento` `uc_agrupada` ON (`uc`.`agrupa_zona` = `uc_agrupada`.`zona` AND `uc`.`agrupa_livro` = `uc_agrupada`.`livro` AND `uc`.`agrupa_conta` = `uc_agrupada`.`conta`)"
            strFiltroDadosComplClasse += "LEFT JOIN `conjunto` `cj` ON (`cj`.`id_conjunto` = `uc`.`circuito`) " & vbCrLf
            strFiltroDadosComplClasse += "LEFT JOIN `consum` `cons` ON (`cons`.`consreg` = `uc`.`cons_id`) " & vbCrLf
            strFiltroDadosComplClasse += "LEFT JOIN `nfpix`   `pix` ON (`ft`.`numnf` = `pix`.`numnf` AND `ft`.`mesano` = `pix`.`mesano`) " & vbCrLf
            ' Same yyyyMM integer as in BuscaFiltros. Unlike that query, there is no condition on
            ' the text mesano column.
            strFiltroDadosComplClasse += " WHERE `ft`.mesano_ref = " & CInt(Strings.Right(strMesAno, 4) & Strings.Left(strMesAno, 2)) & " " & vbCrLf
            strFiltroDadosComplClasse += "   AND `ft`.`grupo` = 'B' " & vbCrLf
            strFiltroDadosComplClasse += "   AND `ft`.`flgst` <> 'X' " & vbCrLf
            ' The config value id_agrupamento_email is placed inside one pair of quotes. Bills
            ' whose agrupa equals that value are excluded, and a null agrupa counts as 0.
            strFiltroDadosComplClasse += "   AND CAST(IFNULL(`ft`.`agrupa`, 0) AS UNSIGNED) NOT IN ('" & GetConfig("id_agrupamento_email", Nothing, Nothing, "") & "')" & vbCrLf

            If vUsuario.LOGIN.ToLower = "dev01" Or vUsuario.LOGIN.ToLower = "admin" Then
            End If

            If Not chkEnviarGeracaoDistribuida.Checked Then
                strFiltroDadosComplClasse += "                  AND `ft`.`micro_geracao` = 0 AND `ft`.`micro_geracao_distribuida` = 0 " & vbCrLf
            End If

            If Not chkEnviarIrrigante.Checked Then
                strFiltroDadosComplClasse += "                  AND `ft`.`irrigacao_aquicultura` = 0 " & vbCrLf
            End If

            If Not chkEviarTarifaBranca.Checked Then
                strFiltroDadosComplClasse += "                  AND `ft`.`tarifa_branca` = 0 " & vbCrLf
            End If

            ' Sorting by agrupa, then route, then the grouped sequence keeps bills of one grouping
            ' together. Each grouped unit follows its grouping unit.
            strFiltroOrdem = " ORDER BY `ft`.`agrupa`, CAST(`rota_agrupada` AS UNSIGNED), CAST(`sequencia_agrupada` AS UNSIGNED);"

            Dim strFI As String 'FILTRO INCLUIDOR'
            Dim strFE As String 'FILTRO EXCLUIDOR'
            Dim strFC As String 'FILTRO CONJUNTO'

            ' MontaFiltros fills the three ByRef strings. They are appended as they come, after
            ' the fixed WHERE conditions.
            MontaFiltros(strFI, strFE, strFC)

            ' The order matters: column list, FROM with joins and WHERE, the three filters, the
            ' class filter, and then ORDER BY, which ends the statement.
            MontaSqlFaturas = strFiltroAux &
                         strFiltroDadosComplClasse &
                         strFI &
                         strFE &
                         strFC &
                         MontaFiltroClasse("ft") &
                         strFiltroOrdem

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaSqlFaturas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

End Class
