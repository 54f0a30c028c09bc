' Builds and fills the two MSFlexGrid controls of the group A billing form: mhgDados lists the
' units, and grid_fatura shows the lines of one invoice. PreencherGridUnidade resets both grids
' through CarregaGridUnidade, reads `uc_faturamento`, and marks each unit with whether a reading
' and a non-complementary invoice already exist for the month typed in txtMesAno. The helpers
' below run text queries through repositorioAtualizaBancoDados: two read per-code tax flags from
' `codigos`, one appends surcharge lines to grid_fatura and marks them processed, and one derives
' free-consumer consumption from `nf` items. CobrarSobreTaxaPritavex depends on the caller's
' row_grid cursor and running totals, passed ByRef. Every literal value placed inside quotes in a
' query goes through TextoSql first.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmFatGrupoA
    Inherits System.Windows.Forms.Form

    ' **************************************************************************
    ' Subrotina - Carrega Grid Unidades
    ' **************************************************************************
    Private Sub CarregaGridUnidade()

        ' Any failure while formatting either grid is swallowed with no message, so the caller
        ' goes on with whatever layout was applied before the failing call.
        Try

            Dim gH As AxMSFlexGridLib.AxMSFlexGrid = Me.mhgDados

            With gH

                .Clear()

                ' Two rows with FixedRows = 1 leave header row 0 plus one blank data row 1.
                ' PreencherGridUnidade writes into the last row and then adds one more, so a blank
                ' row always stays at the bottom: after 3 units, Rows is 5 and row 4 is empty.
                .Rows = 2                               '' Zera grid
                ' Tamanho das colunas
                .set_ColWidth(0, 1200)
                .set_ColWidth(1, 6400)
                .set_ColWidth(2, 460)
                .set_ColWidth(3, 460)
                .set_ColWidth(4, 460)
                .set_ColWidth(5, 460)
                ' Posição das colunas
                .set_ColAlignment(0, 4)
                .set_ColAlignment(1, 1)
                .set_ColAlignment(2, 4)
                .set_ColAlignment(3, 4)
                .set_ColAlignment(4, 4)
                .set_ColAlignment(5, 4)
                ' Títulos das Colunas
                .set_TextMatrix(0, 0, "Identificação")
                .set_TextMatrix(0, 1, "Nome")
                .set_TextMatrix(0, 2, "Leit.")
                .set_TextMatrix(0, 3, "Fat.")
                .set_TextMatrix(0, 4, "Tar.")
                .set_TextMatrix(0, 5, "Sit.")
                ' FixedRows is set after the titles are written so that row 0 stays as a
                ' non-scrolling header.
                .FixedRows = 1

            End With

            ' Resetting the unit list also resets the invoice grid and its totals, so a refreshed
            ' list never shows the lines of a previously selected unit.
            Call CarregaGridFatura()

            ' Lets the form repaint the emptied grids before the slower loading that usually
            ' follows.
            Application.DoEvents()

        Catch myerror As Exception

        End Try

    End Sub

    Private Sub CarregaGridFatura()

        Try

            ' The totals are cleared together with the grid because they describe its rows.
            lblTotal.Text = ""
            lblTotalLiq.Text = ""


            Dim gH As AxMSFlexGridLib.AxMSFlexGrid = Me.grid_fatura

            With gH

                .Clear()
                ' This is the same two-row reset as the unit grid; CobrarSobreTaxaPritavex later
                ' grows the grid by setting Rows from its row_grid cursor.
                .Rows = 2                        '' Zera grid
                ' Tamanho das colunas
                .set_ColWidth(0, 1200)
                .set_ColWidth(1, 5000)
                .set_ColWidth(2, 1480)
                .set_ColWidth(3, 1480)
                ' Zero width hides the column; it still carries the surcharge reference written by
                ' CobrarSobreTaxaPritavex.
                .set_ColWidth(4, 0)
                ' Título das Colunas
                .set_TextMatrix(0, 0, "Código")
                .set_TextMatrix(0, 1, "Descrição")
                .set_TextMatrix(0, 2, "Quantidade")
                .set_TextMatrix(0, 3, "Valor")
                .set_TextMatrix(0, 4, "Composição")

            End With

        Catch myerror As Exception

        End Try

    End Sub


    ' **************************************************************************
    ' Subrotina - Preenche Grid Imóveis
    ' **************************************************************************
    Private Sub PreencherGridUnidade()

        Dim lngUnidID As Integer
        Dim lngConsID As Integer
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim strNome As String
        Dim strTarifa As String
        Dim strSituacao As String
        Dim strLeitura As String
        Dim strFatura As String
        Dim dtbGeral As DataTable
        Dim dtbLeitura As System.Data.DataTable
        ' One entity and repository serve every query in this method; QUERY_NAME is overwritten
        ' before each Consultar, so the entity only ever holds the latest query.
        Dim mclsEntAtuBanco As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim mclsRepAtuBanco As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Dim strQuery As String

        Try

            ' The reset must come first so the rows appended below start at row 1.
            Call CarregaGridUnidade()
            ' Redraw is turned off to avoid a repaint per cell; it is turned back on at the end
            ' and in the Catch, so the grid is not left frozen after an error.
            mhgDados.Redraw = False

            strQuery = ""
            strQuery = strQuery & "SELECT *"
            strQuery = strQuery & "  FROM `uc_faturamento` "
            ' If neither option is checked, no WHERE is added and every row of `uc_faturamento`,
            ' of any group or situation, is listed.
            If opbLigados.Checked = True Then
                strQuery = strQuery & " WHERE `situacao` = 'L'  AND `grupo` = 'A' "
            ElseIf opbDesligados.Checked = True Then
                strQuery = strQuery & " WHERE `situacao` <> 'L' AND `grupo` = 'A' "
            End If

            ' The checked option picks the main sort key, and the remaining columns break ties;
            ' with none checked, the query has no ORDER BY.
            If optZLC.Checked = True Then                                            ' - Ordenação por zona | livro | conta
                strQuery = strQuery & "ORDER BY `zona` ASC, `livro` ASC, `conta` ASC, `nome` ASC, `ta` ASC "
            ElseIf optNome.Checked = True Then                                                ' - Ordenação por nome
                strQuery = strQuery & "ORDER BY `nome` ASC, `zona` ASC, `livro` ASC, `conta` ASC, `ta` ASC "
            ElseIf optTarifa.Checked = True Then                                                     ' - Ordenação por tarifa
                strQuery = strQuery & "ORDER BY `ta` ASC, `zona` ASC, `livro` ASC, `conta` ASC, `nome` ASC"
            End If

            ' *******************************************************************************************
            ' * Executar query no banco
            ' *******************************************************************************************
            mclsEntAtuBanco.QUERY_NAME = strQuery                   ' Leitura da Query de Consulta

            dtbGeral = mclsRepAtuBanco.Consultar(mclsEntAtuBanco)

            If dtbGeral.Rows.Count <> 0 Then
                For Each objrow As DataRow In dtbGeral.Rows
                    ' Null ids become 0 and are still used in the status queries below. A null
                    ' tariff becomes "01A4", and a null situation becomes "L", so such a unit is
                    ' shown as active.
                    lngUnidID = IIf(IsDBNull(objrow.Item("unid_id")) = True, 0, objrow.Item("unid_id"))
                    lngConsID = IIf(IsDBNull(objrow.Item("cons_id")) = True, 0, objrow.Item("cons_id"))
                    strZona = Trim(IIf(IsDBNull(objrow.Item("zona")) = True, "", objrow.Item("zona")))
                    strLivro = Trim(IIf(IsDBNull(objrow.Item("livro")) = True, "", objrow.Item("livro")))
                    strConta = Trim(IIf(IsDBNull(objrow.Item("conta")) = True, "", objrow.Item("conta")))
                    strNome = Trim(IIf(IsDBNull(objrow.Item("nome")) = True, "", objrow.Item("nome")))
                    strTarifa = Trim(IIf(IsDBNull(objrow.Item("ta")) = True, "01A4", objrow.Item("ta")))
                    strSituacao = UCase(Trim(IIf(IsDBNull(objrow.Item("situacao")) = True, "L", objrow.Item("situacao"))))
                    strLeitura = "NÃO"
                    ' *******************************************************************************************
                    ' * Verifica se ja foi realizada a leitura
                    ' *******************************************************************************************
                    strQuery = ""
                    strQuery = strQuery & "SELECT * "
                    strQuery = strQuery & "  FROM `leitura` "
                    ' Both status checks use the unit, the consumer and the month text from
                    ' txtMesAno. LIMIT 0, 1 is enough because only existence matters: any row
                    ' gives "SIM".
                    strQuery = strQuery & " WHERE `id_unid` = " & CStr(lngUnidID) & " "
                    strQuery = strQuery & "   AND `id_consumidor` = " & CStr(lngConsID) & " "
                    strQuery = strQuery & "   AND `mesano` = '" & TextoSql(txtMesAno.Text) & "' "
                    strQuery = strQuery & " LIMIT 0, 1"
                    ' *******************************************************************************************
                    ' * Executar query no banco
                    ' *******************************************************************************************
                    mclsEntAtuBanco.QUERY_NAME = strQuery                   ' Leitura da Query de Consulta
                    dtbLeitura = mclsRepAtuBanco.Consultar(mclsEntAtuBanco)
                    strLeitura = IIf(dtbLeitura.Rows.Count > 0, "SIM", "NÃO")
                    strFatura = "NÃO"
                    ' *******************************************************************************************
                    ' * Verifica se ja foi emitida a fatura
                    ' *******************************************************************************************
                    strQuery = ""
                    strQuery = strQuery & "SELECT * "
                    strQuery = strQuery & "  FROM `nftransicao` "
                    strQuery = strQuery & " WHERE `unid_id` = " & CStr(lngUnidID) & " "
                    strQuery = strQuery & "   AND `cons_id` = " & CStr(lngConsID) & " "
                    strQuery = strQuery & "   AND `mesano` = '" & TextoSql(txtMesAno.Text) & "' "
                    ' Only non-complementary invoices count, so a unit that has only a
                    ' complementary invoice this month still shows "NÃO" under Fat.
                    strQuery = strQuery & "   AND `fatura_complementar`=0 "
                    strQuery = strQuery & " LIMIT 0, 1"
                    ' *******************************************************************************************
                    ' * Executar query no banco
                    ' *******************************************************************************************
                    mclsEntAtuBanco.QUERY_NAME = strQuery                   ' Leitura da Query de Consulta
                    dtbLeitura = mclsRepAtuBanco.Consultar(mclsEntAtuBanco)
                    strFatura = IIf(dtbLeitura.Rows.Count > 0, "SIM", "NÃO")
                    With mhgDados
                        ' The identification column joins the three account parts with dots, e.g.
                        ' zona "1", livro "23", conta "456" give "1.23.456".
                        .set_TextMatrix(.Rows - 1, 0, strZona & "." & strLivro & "." & strConta)
                        .set_TextMatrix(.Rows - 1, 1, strNome)
                        .set_TextMatrix(.Rows - 1, 2, strLeitura)
                        .set_TextMatrix(.Rows - 1, 3, strFatura)
                        ' Mid(strTarifa, 3, 2) takes characters 3 and 4, so the default "01A4"
                        ' shows as "A4".
                        .set_TextMatrix(.Rows - 1, 4, Mid(strTarifa, 3, 2))
                        .set_TextMatrix(.Rows - 1, 5, strSituacao)
                        ' *******************************************************************************************
                        ' * Pinta na grid de vermelho as contas inativas
                        ' *******************************************************************************************
                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillRepeat
                        ' A situation other than "L" paints the row red (OLE 255); every other row
                        ' gets the system colour value in the Else branch.
                        If strSituacao <> "L" Then
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(255)
                        Else
                            .Row = .Rows - 1
                            .Col = 0
                            .ColSel = .Cols - 1
                            .CellForeColor = System.Drawing.ColorTranslator.FromOle(&H80000008)
                        End If
                        ' *******************************************************************************************
                        .FillStyle = MSFlexGridLib.FillStyleSettings.flexFillSingle
                        ' This adds the blank row that the next unit will fill.
                        .Rows = .Rows + 1
                    End With
                Next
            End If
            ' Hides the selection highlight left behind by the row and column changes made while
            ' colouring.
            mhgDados.HighLight = MSFlexGridLib.HighLightSettings.flexHighlightNever

            mhgDados.Redraw = True
            Application.DoEvents()

        Catch myerror As Exception
            ' Redraw is restored before the message box so the rows loaded before the failure are
            ' painted.
            mhgDados.Redraw = True
            MsgBox(myerror.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' The result is True only when `flgcasc` is exactly "S" (the comparison is case-sensitive); an
    ''' unknown code, no row or a null flag all give False.
    ''' </summary>
    Private Function IncideICMS(ByVal astrCodigo As String) As Boolean
        Try
            Dim strICMS As String = "N"
            Dim strSQL As String = "SELECT `flgcasc` FROM `codigos` WHERE `num` = '" & TextoSql(astrCodigo) & "' LIMIT 0, 1"
            Dim mclsEntCodigos As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
            Dim mclsRepCodigos As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
            Dim dtbCodigos As DataTable
            ' *******************************************************************************************
            ' * Consulta a incidencia de ICMS do codigo
            ' *******************************************************************************************
            mclsEntCodigos.QUERY_NAME = strSQL
            dtbCodigos = mclsRepCodigos.Consultar(mclsEntCodigos)
            If dtbCodigos.Rows.Count <> 0 Then
                For Each objRow As DataRow In dtbCodigos.Rows
                    strICMS = IIf(IsDBNull(objRow.Item("flgcasc")) = True, "N", objRow.Item("flgcasc"))
                Next
            End If
            Return (strICMS = "S")
        Catch e As Exception
            ' A failed query is passed on to the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This works like IncideICMS but without LIMIT; if several `codigos` rows share the same
    ''' `num`, the flag of the last row read decides the result.
    ''' </summary>
    Private Function IncidePisCof(ByVal astrCodigo As String) As Boolean
        Try
            Dim strPisCof = "N"
            Dim strSQL As String = "SELECT `flgPisCof` FROM `codigos` WHERE `num` = '" & TextoSql(astrCodigo) & "'"
            Dim mclsEntCodigos As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
            Dim mclsRepCodigos As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
            Dim dtbCodigos As DataTable
            ' *******************************************************************************************
            ' * Consulta a incidencia de PIS/COFINS do codigo
            ' *******************************************************************************************
            mclsEntCodigos.QUERY_NAME = strSQL
            dtbCodigos = mclsRepCodigos.Consultar(mclsEntCodigos)
            If dtbCodigos.Rows.Count <> 0 Then
                For Each objRow As DataRow In dtbCodigos.Rows
                    strPisCof = IIf(IsDBNull(objRow.Item("flgPisCof")) = True, "N", objRow.Item("flgPisCof"))
                Next
            End If
            Return (strPisCof = "S")
        Catch e As Exception
            ' Rethrowing keeps the original exception and stack for the caller to handle.
            Throw
        End Try
    End Function

    ' ********************************************************************************
    ' Cobra a sobretaxa dos consumidores do grupo A do submódulo Pritavex
    ' ********************************************************************************
    Private Sub CobrarSobreTaxaPritavex(ByVal astrZona As String, _
                                ByVal astrLivro As String, _
                                ByVal astrConta As String, _
                                ByVal alngConsId As Integer, _
                                ByVal alngUnidId As Integer, _
                                ByRef vlrTotal As Double, _
                                ByRef row_grid As Short, _
                                ByRef aliq As Double, _
                                ByRef coef As Double, _
                                ByRef vlrIsentoIcms As Double)
        ' row_grid is the caller's last used row of grid_fatura; vlrTotal and vlrIsentoIcms are
        ' running totals owned by the caller and updated in place.
        Dim dblValor As Double
        Dim strReferencia As String
        Dim strCodigo As String
        Dim strSQL As String
        Dim dtbGeral As DataTable
        Dim mclsEntNFTran As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim mclsRepNFTran As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            strSQL = " "
            strSQL = "SELECT * "
            strSQL = strSQL & "  FROM `sobretaxa` "
            strSQL = strSQL & " WHERE `zona` = '" & TextoSql(astrZona) & "' "
            strSQL = strSQL & "   AND `livro` = '" & TextoSql(astrLivro) & "' "
            strSQL = strSQL & "   AND `conta` = '" & TextoSql(astrConta) & "' "
            strSQL = strSQL & "   AND `cons_id` = " & CStr(alngConsId) & " "
            strSQL = strSQL & "   AND `unid_id` = " & CStr(alngUnidId) & " "
            ' Selects pending surcharges (empty or null flag) plus those already marked P for the
            ' current month, so billing the same month again shows them again instead of dropping
            ' them.
            strSQL = strSQL & "   AND ((`flag` = '' OR `flag` IS NULL) OR (`flag` = 'P' AND `mesano` = '" & TextoSql(txtMesAno.Text) & "')) "
            ' *******************************************************************************************
            ' * Executar query no banco
            ' *******************************************************************************************
            mclsEntNFTran.QUERY_NAME = strSQL
            dtbGeral = mclsRepNFTran.Consultar(mclsEntNFTran)
            If dtbGeral.Rows.Count <> 0 Then
                For Each objRow As DataRow In dtbGeral.Rows
                    dblValor = IIf(IsDBNull(objRow.Item("valor")) = True, 0, objRow.Item("valor"))
                    ' A null code becomes "0", which never starts with "9070", so such a line
                    ' counts as an addition.
                    strCodigo = IIf(IsDBNull(objRow.Item("codigo")) = True, 0, objRow.Item("codigo"))
                    strReferencia = IIf(IsDBNull(objRow.Item("referencia")) = True, "", objRow.Item("referencia"))
                    ' Zero or negative values skip the grid and the totals but still reach the
                    ' UPDATE below, so they are marked processed too.
                    If dblValor > 0 Then
                        ' *************************************************************************************
                        ' * Apresenta valor no Grid
                        ' *************************************************************************************
                        row_grid = row_grid + 1
                        With grid_fatura
                            .Rows = row_grid + 1
                            .Row = row_grid
                            .Col = 0
                            .Text = strCodigo
                            .Col = 1
                            .Text = Trim(ModuloGlobal.codTodescri(strCodigo))
                            .Col = 2
                            .Text = ""
                            .Col = 3
                            ' Formats with thousands separators and two decimals, e.g. 1234.5
                            ' becomes "1,234.50" (separators follow the locale).
                            .Text = VB6.Format(dblValor, "#,##0.00")
                            .Col = 4
                            .Text = strReferencia
                        End With
                        ' *************************************************************************************
                        ' * Acumula valor para total
                        ' *************************************************************************************
                        If Mid(strCodigo, 1, 4) = "9070" Then
                            vlrTotal = vlrTotal - dblValor
                        Else
                            vlrIsentoIcms = vlrIsentoIcms + dblValor
                            vlrTotal = vlrTotal + dblValor

                        End If

                    End If

                    ' *************************************************************************************
                    ' * Atualiza Banco de Dados com a sobretaxa ja processada
                    ' *************************************************************************************

                    strSQL = " "
                    ' The UPDATE runs inside the loop, once per fetched row. Its filter equals the
                    ' SELECT's, so each run covers the whole matching set, and repeated runs write
                    ' the same values.
                    strSQL = "UPDATE `sobretaxa` SET "
                    strSQL = strSQL & "         `flag`   = 'P'"
                    strSQL = strSQL & "       , `mesano` = '" & TextoSql(txtMesAno.Text) & "'"
                    strSQL = strSQL & "       , `cons_id` = " & CStr(alngConsId) & ""
                    strSQL = strSQL & "       , `unid_id` = " & CStr(alngUnidId)
                    ' The filter matches the account, consumer and unit, so only the pending
                    ' surcharges of the consumer and unit passed here get flag P and this month.
                    strSQL = strSQL & " WHERE `zona`   = '" & TextoSql(astrZona) & "' "
                    strSQL = strSQL & "   AND `livro`  = '" & TextoSql(astrLivro) & "' "
                    strSQL = strSQL & "   AND `conta`  = '" & TextoSql(astrConta) & "' "
                    strSQL = strSQL & "   AND `cons_id` = " & CStr(alngConsId) & " "
                    strSQL = strSQL & "   AND `unid_id` = " & CStr(alngUnidId) & " "
                    strSQL = strSQL & "   AND ((`flag` = '' OR `flag` IS NULL) OR (`flag`='P' AND `mesano` = '" & TextoSql(txtMesAno.Text) & "')) "
                    ' *******************************************************************************************
                    ' * Executar query no banco
                    ' *******************************************************************************************
                    mclsEntNFTran.QUERY_NAME = strSQL
                    mclsRepNFTran.Execute(mclsEntNFTran)
                Next

            End If
        Catch e As Exception
            Throw
        End Try

    End Sub

    ' Busca o consumo dos consumidores livres do grupo A
    Private Sub GetDemandasLivre(ByVal alngReferencia As Integer, ByVal astrZona As String, _
                                 ByVal astrLivro As String, ByVal astrConta As String, _
                                 ByRef alngUnidId As Integer, ByRef pdblDemanda As Double, _
                                 ByRef pdblConsumo As Double, ByRef adblLivreVerde As Double)
        Dim strItensserv As String
        Dim dblLeituraAtual, dblPromedioAtual, dblTarifaDemanda As Double
        Dim strSQL As String
        Dim dtbGeral As DataTable
        Dim mclsEntNF As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim mclsRepNF As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        ' Only `nf` rows of the given reference month, account and unit with group A, tariff
        ' '01AL00' and no complementary flag are read. With no row, every ByRef output keeps the
        ' caller's value; with several rows, the last one read wins.
        Try
            strSQL = "SELECT * "
            strSQL = strSQL & "  FROM `nf` "
            strSQL = strSQL & " WHERE `mesano_ref` = " & CStr(alngReferencia)
            strSQL = strSQL & "   AND `zona` = '" & TextoSql(astrZona) & "' "
            strSQL = strSQL & "   AND `livro` = '" & TextoSql(astrLivro) & "' "
            strSQL = strSQL & "   AND `conta` = '" & TextoSql(astrConta) & "' "
            strSQL = strSQL & "   AND `unid_id` = '" & CStr(alngUnidId) & "' "
            strSQL = strSQL & "   AND `grupo` = 'A' "
            strSQL = strSQL & "   AND `ta` = '01AL00' "
            strSQL = strSQL & "   AND `fatura_complementar` = 0"
            ' *******************************************************************************************
            ' * Executar query no banco
            ' *******************************************************************************************
            mclsEntNF.QUERY_NAME = strSQL
            dtbGeral = mclsRepNF.Consultar(mclsEntNF)
            If dtbGeral.Rows.Count <> 0 Then
                For Each objRow As DataRow In dtbGeral.Rows
                    strItensserv = IIf(IsDBNull(objRow.Item("itensserv")) = True, "", objRow.Item("itensserv"))
                    adblLivreVerde = IIf(IsDBNull(objRow.Item("livre_verde")) = True, 0, objRow.Item("livre_verde"))
                    ' If the first item code yields 0, the reading falls back to a second code;
                    ' the average below uses the same fallback.
                    dblLeituraAtual = BuscaValorItem(strItensserv, "01AL011101", "")
                    If dblLeituraAtual = 0 Then
                        dblLeituraAtual = BuscaValorItem(strItensserv, "01AL011105", "")
                    End If
                    dblPromedioAtual = BuscaValorItem(strItensserv, "01AL011102", "")
                    If dblPromedioAtual = 0 Then
                        dblPromedioAtual = BuscaValorItem(strItensserv, "01AL011106", "")
                    End If
                    dblTarifaDemanda = BuscaValorItem(strItensserv, "0302010010", "")

                    ' Consumption is the demand tariff times the reading minus the average, passed
                    ' to Truncate with 2. With a tariff of 0.5, a reading of 1200 and an average
                    ' of 1000, the product is 100.
                    pdblConsumo = Truncate(dblTarifaDemanda * (dblLeituraAtual - dblPromedioAtual), 2)
                Next
            End If
        Catch e As Exception
            Throw
        End Try

    End Sub

    ' Prepara um valor texto para uso dentro de literal SQL entre aspas simples
    Private Shared Function TextoSql(ByVal valor As String) As String
        ' Nothing becomes an empty string, so callers can concatenate the result directly.
        If valor Is Nothing Then Return ""
        ' Backslashes and single quotes are doubled for the backtick-quoted MySQL-style queries,
        ' where a backslash inside a string literal escapes the next character: a'b\c becomes
        ' a''b\\c.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
