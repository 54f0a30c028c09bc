' Builds and runs the search for overdue invoices that may receive a reaviso, then fills two
' grids: mfgDados with the accepted invoices and mfgNaoEntrou with the rejected ones and a reason
' for each. CarregarGrid builds one SQL query from the form's controls: the due-date cutoff with a
' configured tolerance, routes, banks, class and status checkboxes, a single account, and extra
' rules in automatic mode. For each returned invoice it calls ExisteReaviso, then looks up the
' consumer's name and the unit's data and address before it decides which grid gets a row. One
' query object, objAtualizaBancoDados, serves every query, and each result goes into the shared
' tables dt, dt2 and dt3, so QUERY_NAME must be set just before each Consultar call.
' EscaparTextoSql escapes text that is placed inside single-quoted SQL literals.
#Region "Imports"

Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.DAL
Imports System.Windows.Forms
Imports dalmera.Util
Imports System.Data.SqlClient
Imports System.Globalization
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Friend Class frmReaviso
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gets its result in two stages: first one large query picks candidate invoices, then each row
    ''' goes through per-row checks in code (an existing reaviso, a matching unit, the unit's
    ''' situation and VIP flag). The outcome of those checks decides whether the row goes to
    ''' mfgDados or to mfgNaoEntrou. Any exception shows a message box and ends the fill partway,
    ''' and the rows added so far stay in the grids.
    ''' </summary>
    Private Sub CarregarGrid()
        Dim sZona As String
        '-----------------------
        Dim sLivro As String
        '-----------------------
        Dim sConta As String
        '-----------------------
        Dim dValorLiq As Double
        '-----------------------
        Dim dValorTot As Double
        '-----------------------
        Dim sCC As String
        '-----------------------
        Dim sRota As String
        '-----------------------
        Dim nCodClas As String
        '-----------------------
        Dim sNomeCliente As String
        '-----------------------
        Dim sTA As String
        '-----------------------
        Dim sSituacao As String
        '-----------------------
        Dim sVIPCorte As String
        '-----------------------
        Dim sMedidor As String
        '-----------------------
        Dim dData As Date
        '-----------------------
        Dim dDataPrazo As Date
        '-----------------------
        Dim nEntrega As Short
        '-----------------------
        Dim sEnd_Entrega As String
        '-----------------------
        Dim sNum_Entrega As String
        '-----------------------
        Dim sBai_Entrega As String
        '-----------------------
        Dim sCom_Entrega As String
        '-----------------------
        Dim sDis_Entrega As String
        '-----------------------
        Dim sCid_Entrega As String
        '-----------------------
        Dim sQua_Entrega As String
        '-----------------------
        Dim sLot_Entrega As String
        '-----------------------
        Dim sEndereco As String
        '-----------------------
        Dim sNumero As String
        '-----------------------
        Dim sBairro As String
        '-----------------------
        Dim sComp As String
        '-----------------------
        Dim sDis As String
        '-----------------------
        Dim sCidade As String
        '-----------------------
        Dim sQuadra As String
        '-----------------------
        Dim sLote As String
        '-----------------------
        Dim sAviso_Vencido As String
        '-----------------------
        Dim nCons_id As Integer
        '-----------------------
        Dim nUnid_Id As Integer
        '-----------------------
        Dim nSequencia As Integer
        '-----------------------
        Dim sAP_Saude As String
        '-----------------------
        Dim sMesAno As String
        '-----------------------
        Dim nNumNF As Double
        '-----------------------
        Dim i As Short
        Dim nTmp As Short
        Dim sNomeConsumidorGrid As String
        Dim sEntregaEndereco As String
        '------------------------------------------------------------------
        Dim sComplemento_Entrega As String
        '------------------------------------------------------------------
        Dim sCHR As String
        Dim sWere_Rotas As String
        Dim oLSV As ListView
        Dim sAdd As String
        Dim sSqlConsum As String
        Dim sSqlUC As String
        '---------------------------------------------
        Try

            ' dData first holds the chosen due-date limit. Inside the loop it is reused to hold
            ' each invoice's own due date.
            dData = dtpVecto.Value

            ' MontaGrid runs before any row is added. Every row below is appended after the grid's
            ' current last row.
            MontaGrid()

            '----CORRIGE VENCIMENTOS DOS NÃO TRAZIDOS PELA SGF300------
            'ID: E.1.E - erfa.pdf
            nTmp = GetConfig("reaviso.tolerancia.dias", Nothing, Nothing, "")
            ' A negative configured tolerance is clamped to zero, so the cutoff can only move
            ' earlier than the picked date, never later.
            If nTmp < 0 Then
                nTmp = 0
            End If
            ' OA dates count in days, so subtracting nTmp moves back whole days and keeps the time
            ' of day. For example, 10/05 with a tolerance of 3 gives a cutoff of 07/05.
            dData = Date.FromOADate(dData.ToOADate() - nTmp)
            '----------------------------------------------------------

            ' ADD FILTEREDS BY ROUTE BEGIN
            sCHR = "  "
            ' sCHR starts as two spaces so that Trim yields an empty string when no route is
            ' checked, and no route clause is then added.
            sWere_Rotas = ""

            ' The route filter is used only when the route option is selected. Otherwise every
            ' route passes.
            If opbRota.Checked Then
                oLSV = lsvRotas

                If oLSV.Items.Count > 0 Then
                    For i = 0 To oLSV.Items.Count - 1

                        If oLSV.Items(i).Checked = True Then
                            ' Each checked route becomes a quoted item followed by a comma. For
                            ' example, routes 0101 and 0203 build "  '0101','0203',", and the
                            ' trailing comma is cut off when the IN list is built.
                            sCHR = sCHR & "'" & EscaparTextoSql(oLSV.Items(i).Text) & "',"
                        End If
                    Next i
                End If
                oLSV = Nothing
            End If
            '
            If Len(Trim(sCHR)) > 0 Then
                ' Only the first four characters of the unit's route are compared. For example, a
                ' stored route 0101A matches a checked 0101. The clause is placed inside the
                ' EXISTS subquery, so it names the table uc_faturamento directly and not the alias
                ' uc.
                sWere_Rotas = " AND MID(`uc_faturamento`.`rota`,1,4) IN ( " & Microsoft.VisualBasic.Left(sCHR, Len(sCHR) - 1) & ") "
            End If
            ' ADD FILTEREDS BY ROUTE END

            Dim sSQL As String = ""
            ' The columns are read by name in the loop below. A column renamed or removed here
            ' breaks the oDataRow lookups.
            sSQL = sSQL & "SELECT `nf`.`numnf`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`mesano`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`mesano_ref`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`datavenc`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`dataprazo`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`valorliq`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`valortot`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`zona`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`livro`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`conta`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`cons_id`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`unid_id`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`rota`, " & vbCrLf
            sSQL = sSQL & "       `nf`.`codclas`, " & vbCrLf
            sSQL = sSQL & "       `uc`.`sequencia` " & vbCrLf
            sSQL = sSQL & "  FROM `nf` " & vbCrLf

            ' The concorte join must come before WHERE. Its matching filter is added further down
            ' under the same sExecutaAutomatico test, so the two parts stay paired.
            If sExecutaAutomatico = True Then
                ' REGUAS AUTOMATICAS NAO PODEM SELECIONAR UC QUE TIVERAM O CORTE NEGADO
                sSQL = sSQL & "  LEFT JOIN `concorte` ON `concorte`.`numnf` = `nf`.`numnf` AND `concorte`.`mesano` = `nf`.`mesano`" & vbCrLf
            End If

            ' A LEFT JOIN keeps invoices that have no unit row. For those, sequencia comes back
            ' NULL and is read as 0.
            sSQL = sSQL & "  LEFT JOIN `uc_faturamento` `uc` ON `uc`.`id` = `nf`.`unid_id`" & vbCrLf
            ' Invoices with flgst C are always excluded, whatever the checkboxes say.
            sSQL = sSQL & "  WHERE `nf`.`flgst`    <> 'C' " & vbCrLf
            ' The cutoff is inclusive and is written as a yyyy-MM-dd literal, so the date format
            ' does not depend on the culture.
            sSQL = sSQL & "  AND `nf`.`datavenc` <= '" & VB6.Format(dData, "yyyy-MM-dd") & "' " & vbCrLf

            '----------------------------------------------------------
            '20/03/2014
            sSQL = sSQL & "  AND (`nf`.`datapag` = '0000-00-00' OR `nf`.`datapag` IS NULL OR `nf`.`datapag` = '1900-01-01') " & vbCrLf

            ' Invoices of grupo A are left out unless chkIncluirGrupoA is checked.
            If chkIncluirGrupoA.CheckState = CheckState.Unchecked Then
                '--------------------------------------------------
                'CHAMADO: 000251
                sSQL = sSQL & "   AND `nf`.`grupo` <> 'A' " & vbCrLf
                '--------------------------------------------------
            End If

            '-------------------------------------------------------------------------------------------
            'BI 9903 - Ajustar os reavisos para não exibir contas deficitárias ou com saldo positivo
            'PF: CB_CorteReaviso
            '-------------------------------------------------------------------------------------------
            If txtValor.Text <> "" Then
                ' IsNumeric checks the text using the current culture. The parse below reads it
                ' with the current culture as well, so under pt-BR "1.234,50" becomes 1234.5. The "R"
                ' format always writes "." as the decimal separator, as SQL expects.
                If CDbl(IIf(IsNumeric(txtValor.Text), txtValor.Text, 0)) > 0 Then
                    ' A zero or non-numeric value adds no filter. The comparison is strict, so
                    ' with 50 typed an invoice of exactly 50 is left out.
                    Dim dValorMinimo As Double = Double.Parse(txtValor.Text, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture)
                    sSQL = sSQL & "   AND `nf`.`valorliq` > " & dValorMinimo.ToString("R", CultureInfo.InvariantCulture) & vbCrLf
                End If
            End If
            '-------------------------------------------------------------------------------------------

            sSQL = sSQL & "   AND EXISTS( SELECT * " & vbCrLf
            ' The EXISTS requires a unit whose id and cons_id both match the invoice. An invoice
            ' whose unit now carries another consumer is dropped here.
            sSQL = sSQL & "               FROM `uc_faturamento` " & vbCrLf
            sSQL = sSQL & "               WHERE `uc_faturamento`.`id` = `nf`.`unid_id` " & vbCrLf
            sSQL = sSQL & "                 AND `uc_faturamento`.`cons_id` = `nf`.`cons_id` " & vbCrLf
            ' sWere_Rotas is appended before the closing parenthesis, so the route test applies to
            ' the subquery's unit row. When no route filter is set, it is empty.
            sSQL = sSQL & sWere_Rotas & ")" & vbCrLf


            ' ADD BANCOS EVERY TIME. !! ALWAYS !!
            sCHR = "  "
            ' Item 1 acts as a master switch: when it is checked, no bank filter is added. The
            ' loop starts at index 4, so items 0 to 3 never add a bank.
            With lsvBancos
                If .Items(1).Checked = False Then
                    For i = 4 To .Items.Count - 1

                        If .Items(i).Checked = True Then
                            ' The bank code in SubItems(3) is padded to three digits. For example,
                            ' 1 becomes '001', which matches the stored banco_fatur.
                            sCHR = sCHR & "'" & EscaparTextoSql(VB6.Format(.Items(i).SubItems(3).Text, "000")) & "', "
                        End If
                    Next i
                End If
            End With
            ' Each entry ends with ", ", so Trim removes the outer spaces and leaves a final
            ' comma. For example, "'001', '237'," becomes "'001', '237'" after Left.
            sCHR = Trim(sCHR)
            '---------------------------------------------------------------------------------
            '26/02/2009 - tratamento do caracter final ','
            'ID:	1_1
            If Len(Trim(sCHR)) > 0 Then
                ' When no bank is checked, or item 1 is checked, sCHR is empty after Trim and no
                ' bank clause is added.
                sSQL = sSQL & " AND `nf`.`banco_fatur` IN ( " & Microsoft.VisualBasic.Left(sCHR, Len(sCHR) - 1) & ") " & vbCrLf
            End If
            '---------------------------------------------------------------------------------

            'ID: E.2.A
            If chkIncluirJudice.CheckState = CheckState.Unchecked Then
                ' flgst J is excluded unless chkIncluirJudice is checked. The doubled quotes give
                ' a double-quoted SQL literal.
                sSQL = sSQL & " AND `nf`.`flgst` <> ""J"" " & vbCrLf
            End If

            'ID: E.2.1.B.1
            If chkIncluirReserva.CheckState = CheckState.Unchecked Then
                ' flgst R is excluded unless chkIncluirReserva is checked.
                sSQL = sSQL & " AND `nf`.`flgst` <> ""R"" " & vbCrLf
            End If

            'ID: E.2.A
            If chkIncluirPublico.CheckState = CheckState.Unchecked Then
                ' Classes are tested by the first two characters of the trimmed codclas. For
                ' example, 6105 starts with 61 and is excluded while chkIncluirPublico is
                ' unchecked.
                sSQL = sSQL & " AND LEFT(TRIM(`nf`.`codclas`), 2) NOT IN (""61"",""62"",""63"") " & vbCrLf
            End If
            If chkIncluirIlumPub.CheckState = CheckState.Unchecked Then
                ' Class prefix 64 has its own checkbox and is kept apart from 61 to 63.
                sSQL = sSQL & " AND LEFT(TRIM(`nf`.`codclas`), 2) <> ""64"" " & vbCrLf
            End If
            If chkIncluirConsProp.CheckState = CheckState.Unchecked Then
                ' 2 DIGITOS PODEM PEGAR OUTRAS CLASSES, DIGITO ZERO NUNCA
                sSQL = sSQL & " AND LEFT(TRIM(`nf`.`codclas`), 1) <> ""8"" " & vbCrLf
            End If

            'ID: HM.Alteração_07 (Estrutura específica para a Filial 15)
            If opbIndividual.Checked Then
                ' Individual mode compares the typed zona, livro and conta exactly. They must be
                ' written the way they are stored, with any leading zeros.
                sSQL = sSQL & " AND `nf`.`zona`  = '" & EscaparTextoSql(txtZona.Text) & "' " & vbCrLf
                sSQL = sSQL & " AND `nf`.`livro` = '" & EscaparTextoSql(txtLivro.Text) & "' " & vbCrLf
                sSQL = sSQL & " AND `nf`.`conta` = '" & EscaparTextoSql(txtConta.Text) & "' " & vbCrLf
            End If

            If sExecutaAutomatico = True Then
                ' NO CASO DE SER UMA REGUA AUTOMATICA NAO PODEMOS
                ' EMITIR REAVISOS PARA O CORTE NEGADO
                sSQL = sSQL & " AND COALESCE(`concorte`.`regnum`, 'X') = 'X' " & vbCrLf

                ' ISSUE 10773 - REMOVEMOS ESTES REAVISOS DA LISTA
                ' tolerancia para TODOS as contas sem dif preta antigas (mais de 2 meses) VINCULO E REGULARIZACAO 
                sSQL = sSQL & " AND DATEDIFF(NOW(), `nf`.`datavenc`) <= IF(`nf`.`codclas` = 9105, 61, 76) " & vbCrLf

            End If

            ' The shared query object is reused. QUERY_NAME is overwritten just before each
            ' Consultar call, so each call runs the query that was just built.
            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no rows the loop is skipped. Redraw is still turned back on after it.
            If dt.Rows.Count <> 0 Then

                ' The progress bar is started with the total row count. Each row then advances it
                ' by one near the end of the loop.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                lblInfo.Text = " Aguarde, processando..."
                lblInfo.Refresh()
                ' Redraw is turned off during the bulk fill. Both the normal path and the Catch
                ' block turn it back on.
                mfgDados.Redraw = False
                mfgNaoEntrou.Redraw = False

                For Each oDataRow As DataRow In dt.Rows

                    '------------------------------------------------------------------------------------------------
                    ' SECAO REAVISOS A CORTAR EM ABERTO - DO BANCO DE DADOS
                    '------------------------------------------------------------------------------------------------

                    nNumNF = IIf(IsDBNull(oDataRow("numnf")), 0, oDataRow("numnf"))
                    ' NULL columns get defaults: 00/0000 for mesano and 0 for the numbers. The
                    ' 1900-01-01 date defaults later show as 00/00/0000.
                    sMesAno = Trim(IIf(IsDBNull(oDataRow("mesano")), "00/0000", oDataRow("mesano")))
                    ' The formatted text is assigned to a Date through implicit string conversion.
                    ' For example, 2024-05-10 becomes 10/05/2024 before that conversion.
                    dData = VB6.Format(Trim(IIf(IsDBNull(oDataRow("datavenc")), "1900-01-01", oDataRow("datavenc"))), "dd/mm/yyyy")
                    dDataPrazo = VB6.Format(Trim(IIf(IsDBNull(oDataRow("dataprazo")), "1900-01-01", oDataRow("dataprazo"))), "dd/mm/yyyy")
                    dValorLiq = IIf(IsDBNull(oDataRow("valorliq")), 0, oDataRow("valorliq"))
                    dValorTot = IIf(IsDBNull(oDataRow("valortot")), 0, oDataRow("valortot"))
                    ' Zona, livro and conta are padded to 3, 2 and 6 digits. For example, 5, 3 and
                    ' 1234 become 005, 03 and 001234. These padded values key the unit query and
                    ' fill the account column of both grids.
                    sZona = VB6.Format(Trim(IIf(IsDBNull(oDataRow("zona")), "0", oDataRow("zona"))), "000")
                    sLivro = VB6.Format(Trim(IIf(IsDBNull(oDataRow("livro")), "0", oDataRow("livro"))), "00")
                    sConta = VB6.Format(Trim(IIf(IsDBNull(oDataRow("conta")), "0", oDataRow("conta"))), "000000")

                    ' The invoice's consumer and unit ids drive the name lookup and the unit
                    ' lookup below.
                    nCons_id = IIf(IsDBNull(oDataRow("cons_id")), 0, oDataRow("cons_id"))
                    nUnid_Id = IIf(IsDBNull(oDataRow("unid_id")), 0, oDataRow("unid_id"))

                    nSequencia = IIf(IsDBNull(oDataRow("sequencia")), 0, oDataRow("sequencia"))

                    sRota = Trim(IIf(IsDBNull(oDataRow("rota")), "0", oDataRow("rota")))


                    nCodClas = Trim(IIf(IsDBNull(oDataRow("codclas")), "0", oDataRow("codclas")))
                    ' P is set when the prazo date is later than the due date, otherwise V. For
                    ' example, a prazo of 20/05 with a due date of 10/05 gives P. When both are
                    ' the 1900 default they are equal, which gives V.
                    sAviso_Vencido = IIf(dDataPrazo > dData, "P", "V")


                    ''''''''''''''''''''''''''''''''''''''''''''
                    ''''HERE WE CHECK
                    ''''IF REAVISO ALREADY EXISTS
                    sAdd = ""
                    ' sAdd is passed in empty. If a reaviso exists, the else branch puts whatever
                    ' sAdd holds then into the rejection message.
                    If Not ExisteReaviso(nNumNF, sMesAno, dtpReaviso.Value, sAdd) Then
                        ''''''''''''''''''''''''''''''''''''''''''''
                        ' NOME DO CLIENTES 'ATUALIZADO'
                        ''''''''''''''''''''''''''''''''''''''''''''
                        sNomeConsumidorGrid = ""
                        sSqlConsum = ""
                        sSqlConsum = sSqlConsum & "SELECT `consum`.`nome` "
                        sSqlConsum = sSqlConsum & "  FROM `consum` "
                        ' nCons_id is numeric, so it is concatenated without quotes.
                        sSqlConsum = sSqlConsum & " WHERE `consum`.`consreg` = " & nCons_id

                        ''Execute SQL
                        objAtualizaBancoDados.QUERY_NAME = sSqlConsum
                        dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt2.Rows.Count <> 0 Then
                            ' If several consum rows match, the last name read is the one kept.
                            For Each oDataRow2 As DataRow In dt2.Rows
                                sNomeConsumidorGrid = Trim(IIf(IsDBNull(oDataRow2("nome")), "", oDataRow2("nome")))
                            Next
                        End If
                        ' sAdd is cleared so the unit checks below start with no reason.
                        sAdd = ""

                        '''''''''''''''''''''''''''''''''''''''''''
                        sSqlUC = ""
                        sSqlUC = sSqlUC & "SELECT "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`zona`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`livro`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`conta`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`id`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`cons_id`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`rota`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`sequencia`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`nome`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`ta`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`situacao`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`vip_comercial`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`num` AS `medidor`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`cc`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`end_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`num_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`compl_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`bai_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`dis_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`cid_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`qua_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`lot_entrega`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`end`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`numero`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`complement`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`bairro`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`distrito`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`cidade`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`quadra`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`lote`, "
                        sSqlUC = sSqlUC & "       `uc_faturamento`.`ap_saude` "
                        sSqlUC = sSqlUC & "  FROM `uc_faturamento` "
                        ' All five conditions must hold: the padded zona, livro and conta plus
                        ' both ids. A unit whose account differs from the invoice's yields no row.
                        sSqlUC = sSqlUC & " WHERE `uc_faturamento`.`zona`      = '" & sZona & "' "
                        sSqlUC = sSqlUC & "   AND `uc_faturamento`.`livro`     = '" & sLivro & "' "
                        sSqlUC = sSqlUC & "   AND `uc_faturamento`.`conta`     = '" & sConta & "' "

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''
                        sSqlUC = sSqlUC & "   AND `uc_faturamento`.`id`   = " & nUnid_Id & " "
                        sSqlUC = sSqlUC & "   AND `uc_faturamento`.`cons_id`   = " & nCons_id & " "
                        sSqlUC = sSqlUC & sComplemento_Entrega

                        'Execute SQL
                        objAtualizaBancoDados.QUERY_NAME = sSqlUC
                        dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt3.Rows.Count <> 0 Then

                            ' Each matching unit row adds its own grid row. sAdd is not cleared
                            ' between these rows, so once one row sets a reason, the later rows of
                            ' the same invoice also stay out of mfgDados.
                            For Each oDataRow3 As DataRow In dt3.Rows
                                sCC = Trim(IIf(IsDBNull(oDataRow3("cc")), "", oDataRow3("cc")))
                                ' The unit's route and sequence replace the values read from the
                                ' invoice, and the unit's values are the ones shown in both grids.
                                sRota = Trim(IIf(IsDBNull(oDataRow3("rota")), "0", oDataRow3("rota")))

                                nSequencia = IIf(IsDBNull(oDataRow3("sequencia")), 0, oDataRow3("sequencia"))

                                sNomeCliente = Trim(IIf(IsDBNull(oDataRow3("nome")), "", oDataRow3("nome")))

                                ' When the names differ, the name from `consum`, if found,
                                ' replaces the unit's name only if chkGambiarra is checked.
                                If sNomeConsumidorGrid <> "" And sNomeCliente <> sNomeConsumidorGrid Then
                                    If chkGambiarra.CheckState = CheckState.Checked Then
                                        sNomeCliente = sNomeConsumidorGrid
                                    End If
                                End If

                                ' NULL defaults: ta becomes 01B1, situacao becomes L (which draws
                                ' the row in the normal color), and vip_comercial becomes N.
                                sTA = Trim(IIf(IsDBNull(oDataRow3("ta")), "01B1", oDataRow3("ta")))
                                sSituacao = Trim(IIf(IsDBNull(oDataRow3("situacao")), "L", oDataRow3("situacao")))
                                sVIPCorte = Trim(IIf(IsDBNull(oDataRow3("vip_comercial")), "N", oDataRow3("vip_comercial")))

                                sMedidor = Trim(IIf(IsDBNull(oDataRow3("medidor")), "", oDataRow3("medidor")))

                                sAP_Saude = Trim(IIf(IsDBNull(oDataRow3("ap_saude")), "N", oDataRow3("ap_saude")))
                                ' An empty ap_saude is treated like NULL, so column 18 always
                                ' shows a value.
                                If sAP_Saude = "" Then
                                    sAP_Saude = "N"
                                End If


                                ''''''''''''''''''''''''''''''''''''''''''''''
                                ' IMPLEMENTACAO ENTREGA
                                ''''''''''''''''''''''''''''''''''''''''''''''
                                nEntrega = IIf(IsDBNull(oDataRow3("entrega")), "0", oDataRow3("entrega"))
                                ''''''''''''''''''''''''''''''''''''''''''''''
                                sEnd_Entrega = Trim(IIf(IsDBNull(oDataRow3("end_entrega")), "", oDataRow3("end_entrega")))
                                sNum_Entrega = Trim(IIf(IsDBNull(oDataRow3("num_entrega")), "", oDataRow3("num_entrega")))

                                sBai_Entrega = Trim(IIf(IsDBNull(oDataRow3("bai_entrega")), "", oDataRow3("bai_entrega")))
                                sCom_Entrega = Trim(IIf(IsDBNull(oDataRow3("compl_entrega")), "", oDataRow3("compl_entrega")))
                                sDis_Entrega = Trim(IIf(IsDBNull(oDataRow3("dis_entrega")), "", oDataRow3("dis_entrega")))
                                sCid_Entrega = Trim(IIf(IsDBNull(oDataRow3("cid_entrega")), "", oDataRow3("cid_entrega")))

                                sQua_Entrega = Trim(IIf(IsDBNull(oDataRow3("qua_entrega")), "", oDataRow3("qua_entrega")))
                                sLot_Entrega = Trim(IIf(IsDBNull(oDataRow3("lot_entrega")), "", oDataRow3("lot_entrega")))

                                sEndereco = Trim(IIf(IsDBNull(oDataRow3("end")), "", oDataRow3("end")))
                                sNumero = Trim(IIf(IsDBNull(oDataRow3("numero")), "", oDataRow3("numero")))
                                sBairro = Trim(IIf(IsDBNull(oDataRow3("bairro")), "", oDataRow3("bairro")))
                                sComp = Trim(IIf(IsDBNull(oDataRow3("complement")), "", oDataRow3("complement")))
                                sDis = Trim(IIf(IsDBNull(oDataRow3("distrito")), "", oDataRow3("distrito")))
                                sCidade = Trim(IIf(IsDBNull(oDataRow3("cidade")), "", oDataRow3("cidade")))
                                sQuadra = Trim(IIf(IsDBNull(oDataRow3("quadra")), "", oDataRow3("quadra")))
                                sLote = Trim(IIf(IsDBNull(oDataRow3("lote")), "", oDataRow3("lote")))

                                ' The delivery address is used only when chkEntrega is checked and
                                ' the unit's entrega equals 1. Otherwise the unit's own address is
                                ' used. Empty parts are skipped. For example, street Rua A, number
                                ' 10, quadra 3 and cidade X give "Rua A, 10 Q:3 - X".
                                If chkEntrega.CheckState = CheckState.Checked And nEntrega = 1 Then
                                    sEntregaEndereco = sEnd_Entrega

                                    If Len(sNum_Entrega) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & ", " & sNum_Entrega
                                    End If
                                    If Len(sCom_Entrega) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & Trim(sCom_Entrega)
                                    End If
                                    If Len(sQua_Entrega) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " Q:" & Trim(sQua_Entrega)
                                    End If
                                    If Len(sLot_Entrega) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " L:" & Trim(sLot_Entrega)
                                    End If
                                    If Len(sBai_Entrega) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & sBai_Entrega
                                    End If
                                    ' A distrito equal to GERAL is left out of the address.
                                    If Len(sDis_Entrega) > 0 And sDis_Entrega <> "GERAL" Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & sDis_Entrega
                                    End If
                                    If Len(sCid_Entrega) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & sCid_Entrega
                                    End If

                                Else
                                    ' This builds the same layout from the service address fields.
                                    sEntregaEndereco = sEndereco

                                    If Len(sNumero) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & ", " & sNumero
                                    End If
                                    If Len(sComp) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & Trim(sComp)
                                    End If
                                    If Len(sQuadra) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " Q:" & Trim(sQuadra)
                                    End If
                                    If Len(sLote) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " L:" & Trim(sLote)
                                    End If
                                    If Len(sBairro) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & sBairro
                                    End If
                                    If Len(sDis) > 0 And sDis <> "GERAL" Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & sDis
                                    End If
                                    If Len(sCidade) > 0 Then
                                        sEntregaEndereco = sEntregaEndereco & " - " & sCidade
                                    End If
                                End If

                                '''''''''''''''''''''''''''''''''''''''

                                If chkIncluirDesligados.CheckState = CheckState.Unchecked And sSituacao = "D" Then
                                    sAdd = "U.C. já desligada!"
                                End If

                                ' The later checks overwrite sAdd. When several apply, the VIP
                                ' message wins over the cut message, and the cut message wins over
                                ' the switched-off message.
                                If chkIncluirCortados.CheckState = CheckState.Unchecked And sSituacao = "C" Then
                                    sAdd = "U.C. já cortada!"
                                End If

                                ' VIP units are rejected whatever the checkboxes say.
                                If sVIPCorte = "S" Then
                                    sAdd = "U.C. Vip Corte!"
                                End If

                                ' Only units with no reason reach mfgDados. Rejected ones are
                                ' written to mfgNaoEntrou after this block.
                                If Len(Trim(sAdd)) = 0 Then
                                    With mfgDados
                                        .Rows = .Rows + 1
                                        ' flexFillRepeat makes CellForeColor color the whole
                                        ' selected span, from column 0 to the last column.
                                        ' flexFillSingle is set again afterwards so that later
                                        ' cell changes affect one cell only.
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat

                                        If sSituacao <> "L" Then
                                            .Row = .Rows - 1
                                            .Col = 0
                                            .ColSel = .Cols - 1
                                            ' OLE color 255 is red. It marks units whose situacao
                                            ' is anything other than L.
                                            .CellForeColor = ColorTranslator.FromOle(255)
                                        Else
                                            .Row = .Rows - 1
                                            .Col = 0
                                            .ColSel = .Cols - 1
                                            .CellForeColor = ColorTranslator.FromOle(&H80000008)
                                        End If
                                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                                        ' Column 0 shows the new row's own index.
                                        .set_TextMatrix(.Rows - 1, 0, .Rows - 1)

                                        ' - 1 IT MEANS .Row_COUNTER TO
                                        ' USOF INDICES 0 BASED
                                        ' HAVING THEN RANGE ABOVE
                                        .set_TextMatrix(.Rows - 1, 1, sZona & "." & sLivro & "." & sConta)
                                        .set_TextMatrix(.Rows - 1, 2, sRota)
                                        .set_TextMatrix(.Rows - 1, 3, sNomeCliente)
                                        ' The 1900-01-01 default, left by a NULL due date, shows
                                        ' as 00/00/0000.
                                        .set_TextMatrix(.Rows - 1, 4, IIf(dData = "01/01/1900", "00/00/0000", dData))
                                        .set_TextMatrix(.Rows - 1, 5, nNumNF)
                                        .set_TextMatrix(.Rows - 1, 6, sMesAno)
                                        .set_TextMatrix(.Rows - 1, 7, nCons_id)
                                        .set_TextMatrix(.Rows - 1, 8, nUnid_Id)
                                        .set_TextMatrix(.Rows - 1, 9, sTA)
                                        .set_TextMatrix(.Rows - 1, 10, sSituacao)
                                        .set_TextMatrix(.Rows - 1, 11, sEntregaEndereco)
                                        .set_TextMatrix(.Rows - 1, 12, sMedidor)
                                        ' The net value is shown. When it is zero, the total value
                                        ' is shown instead. For example, a net value of 0 with a
                                        ' total of 85.30 shows 85.30.
                                        .set_TextMatrix(.Rows - 1, 13, IIf(Not dValorLiq = 0, dValorLiq, dValorTot))
                                        .set_TextMatrix(.Rows - 1, 14, sAviso_Vencido)
                                        .set_TextMatrix(.Rows - 1, 16, IIf(dDataPrazo = "01/01/1900", "00/00/0000", dDataPrazo))
                                        .set_TextMatrix(.Rows - 1, 17, nCodClas)
                                        .set_TextMatrix(.Rows - 1, 18, sAP_Saude)
                                        .set_TextMatrix(.Rows - 1, 19, nSequencia)

                                    End With
                                End If
                            Next
                        Else
                            ' This message is set when no unit matches the invoice's padded
                            ' account and both of its ids.
                            sAdd = "Esta U.C. já pertence a outro consumidor!"
                        End If
                    Else
                        ' PORQUE NAO TRAZ REAVISO
                        sAdd = "Já existe reaviso em " & sAdd & "!"
                    End If


                    ' A rejected row fills only the key, route, reason, dates, invoice, mesano,
                    ' ap_saude and sequence columns. The other columns stay empty.
                    If Len(Trim(sAdd)) > 0 Then
                        With mfgNaoEntrou
                            .Rows = .Rows + 1
                            .set_TextMatrix(.Rows - 1, 0, .Rows - 1)
                            .set_TextMatrix(.Rows - 1, 1, sZona & "." & sLivro & "." & sConta)
                            .set_TextMatrix(.Rows - 1, 2, sRota)
                            .set_TextMatrix(.Rows - 1, 3, sAdd)
                            .set_TextMatrix(.Rows - 1, 4, IIf(dData = "01/01/1900", "00/00/0000", dData))
                            .set_TextMatrix(.Rows - 1, 5, nNumNF)
                            .set_TextMatrix(.Rows - 1, 6, sMesAno)
                            .set_TextMatrix(.Rows - 1, 18, sAP_Saude)
                            .set_TextMatrix(.Rows - 1, 19, nSequencia)
                        End With
                    End If

                    ' The bar advances one step per invoice. DoEvents lets the form repaint and
                    ' handle events between rows, so the rest of the form can respond while the
                    ' loop runs.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If

            '''''''''''''''''''''''''''''''''''''''''''''
            With mfgDados
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat

                ' When there are data rows, row 1 is selected from column 1 to the last column.
                If .Rows > 1 Then
                    .Row = 1
                    .Col = 1
                    .ColSel = .Cols - 1
                End If
                .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                .Redraw = True
            End With
            mfgNaoEntrou.Redraw = True


        Catch ex As Exception
            ' Redraw is turned back on in the Catch block so the grids do not stay frozen after an
            ' error. Err.Description carries the caught exception's message.
            mfgDados.Redraw = True
            mfgNaoEntrou.Redraw = True
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns an empty string for Nothing. Otherwise it doubles backslashes and single quotes. For
    ''' example, O'Neil becomes O''Neil and a\b becomes a\\b. The result is meant to go between
    ''' single quotes in SQL.
    ''' </summary>
    Private Shared Function EscaparTextoSql(ByVal sValor As String) As String
        If sValor Is Nothing Then
            Return ""
        End If
        Return sValor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
