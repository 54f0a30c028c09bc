' Builds the printable Group A summaries by reading billing rows from the table named in the
' form's istrTabela member, totalling them per consumer class, and inserting one row per class
' into an auxiliary table. GeraImpressaoGrupoAConvencional handles group A4 rows, excluding those
' with usinas set. GeraImpressaoGrupoAHorossazonal handles groups AA, AV and AX, with separate
' figures for the two periods. Each method makes two passes, refaturado = 0 and then 1, and reuses
' the form's query objects, repositories and dt table for reading and writing. Neither method
' deletes rows, so each call adds to whatever the auxiliary tables already hold.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the refaturado 0 pass and then the refaturado 1 pass over group A4. In each pass it
    ''' reads one aggregated row per class and inserts it into
    ''' AUX_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL, tagged with the pass number. Any failure is shown in
    ''' a message box and the method returns normally. Rows already inserted before the failure stay
    ''' in the table.
    ''' </summary>
    Private Sub GeraImpressaoGrupoAConvencional()
        Try
            Dim istrNomeClasse As String

            Dim vSHORT_montar_ord_classe As Short

            Dim vSTR_montar_ds_classe As String
            Dim vSTR_ds_classe As String

            Dim vDBL_montar_ncons As Double

            Dim vDBL_montar_qkwh_fat As Double
            Dim vDBL_montar_vkwh_fat As Double
            Dim vDBL_montar_vkwh_fat_ban As Double
            Dim vDBL_montar_qkw_fat As Double
            Dim vDBL_montar_vkw_fat As Double
            Dim vDBL_montar_qkw_fatu_p As Double
            Dim vDBL_montar_vkw_fatu_p As Double
            Dim vDBL_montar_receita_p As Double
            Dim vDBL_montar_vconreat_fp As Double
            Dim vDBL_montar_vdemreat_fp As Double
            Dim vDBL_montar_icms As Double
            Dim vDBL_montar_pis As Double
            Dim vDBL_montar_cofins As Double

            'Serve para o grupo A
            Dim vDBL_montar_t_ncons As Double

            ' The t_ totals are declared outside the pass loop, so they keep adding across every
            ' class of both refaturado passes rather than restarting per pass.
            Dim vDBL_montar_t_qkwh_fat As Double
            Dim vDBL_montar_t_vkwh_fat As Double
            Dim vDBL_montar_t_vkwh_fat_ban As Double
            Dim vDBL_montar_t_qkw_fat As Double
            Dim vDBL_montar_t_vkw_fat As Double
            Dim vDBL_montar_t_qkw_fatu_p As Double
            Dim vDBL_montar_t_vkw_fatu_p As Double
            Dim vDBL_montar_t_receita_p As Double
            Dim vDBL_montar_t_vconreat_fp As Double
            Dim vDBL_montar_t_vdemreat_fp As Double
            Dim vDBL_montar_t_icms As Double
            Dim vDBL_montar_t_pis As Double
            Dim vDBL_montar_t_cofins As Double

            'Serve para o grupo A
            Dim vSTR_strSQL As String
            ' The pass counter does two jobs: it is spliced into the WHERE clause as the
            ' refaturado filter, and it is written to REFATURAMENTO so the two passes can be told
            ' apart in the auxiliary table.
            Dim vSHORT_refat As Short
            Dim i As Short

            For vSHORT_refat = 0 To 1
                If vSHORT_refat = 1 Then
                    For i = 1 To 3
                    Next
                End If

                ' The statement is rebuilt from empty on each pass because the same string
                ' variable is reused later for the INSERT statements.
                vSTR_strSQL = ""
                vSTR_strSQL = vSTR_strSQL & "  SELECT " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        `ord_classe`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        `ds_classe`, " & vbNewLine
                ' Counts the rows whose billed kWh plus billed kW is not negative. Example: rows
                ' (10, 0), (-5, 2) and (0, 0) give -5+2 = -3 < 0, which counts 0, so ncons = 2. A
                ' NULL sum makes the comparison NULL, and IF then takes the 1 branch, so that row
                ' is counted.
                vSTR_strSQL = vSTR_strSQL & "        SUM(if((`qkwh_fat` + `qkw_fat`) < 0, 0, 1)) `ncons`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkwh_fat`) `qkwh_fat`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkwh_fat`) `vkwh_fat`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkwh_fat_ban`) `vkwh_fat_ban`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkw_fat`) `qkw_fat`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkw_fat`) `vkw_fat`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkw_fatu_fp`) `qkw_fatu_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkw_fatu_fp`) `vkw_fatu_fp`, " & vbNewLine
                ' The sum of receita_fp is aliased vreceita, and that alias is the one read back
                ' and stored in RECEITA.
                vSTR_strSQL = vSTR_strSQL & "        SUM(`receita_fp`) `vreceita`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vconreat`) `vconreat`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vdemreat`) `vdemreat`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`icms`) `icms`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`pis`) `pis`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`cofins`) `cofins` " & vbNewLine
                ' The table name is concatenated as it stands, without quoting, so istrTabela must
                ' already hold a usable table reference before this runs.
                vSTR_strSQL = vSTR_strSQL & "    FROM " & istrTabela & " " & vbNewLine
                ' Only A4 rows belong to the conventional report. The usinas = 0 filter two lines
                ' below also limits it to rows without that flag.
                vSTR_strSQL = vSTR_strSQL & "   WHERE `grupo` = 'A4' " & vbNewLine
                ' The Short converts to the bare digit 0 or 1, so the filter compares refaturado
                ' with a numeric literal.
                vSTR_strSQL = vSTR_strSQL & "     AND `refaturado` = " & vSHORT_refat & " " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "     AND `usinas` = 0 " & vbNewLine
                ' Grouping by both ord_classe and ds_classe gives one result row per class pair.
                ' Ordering by ord_classe first makes the insert order follow the class order
                ' number, with the description only breaking ties.
                vSTR_strSQL = vSTR_strSQL & "GROUP BY `ord_classe`, `ds_classe` " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "ORDER BY `ord_classe` ASC, `ds_classe` ASC "

                ' The query text travels through the QUERY_NAME property of the shared query
                ' object, and Consultar receives the whole object.
                objAtualizaBancoDados.QUERY_NAME = vSTR_strSQL

                ' dt is a form-level table, and each pass replaces whatever it held before.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' With no matching rows for a pass, nothing is inserted for that pass and the loop
                ' moves on to the next refaturado value.
                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' IIf evaluates both arguments but returns only the chosen one. A DBNull
                        ' becomes 0 or an empty string here. Any other value is implicitly
                        ' converted to the variable's type.
                        vSHORT_montar_ord_classe = IIf(IsDBNull(row("ord_classe")), 0, row("ord_classe"))
                        vSTR_montar_ds_classe = IIf(IsDBNull(row("ds_classe")), "", row("ds_classe"))
                        vDBL_montar_ncons = IIf(IsDBNull(row("ncons")), 0, row("ncons"))
                        ' SUM over a group whose values are all NULL returns NULL. The DBNull
                        ' check turns that into 0, so such a class is still inserted with zero
                        ' amounts.
                        vDBL_montar_qkwh_fat = IIf(IsDBNull(row("qkwh_fat")), 0, row("qkwh_fat"))
                        vDBL_montar_vkwh_fat = IIf(IsDBNull(row("vkwh_fat")), 0, row("vkwh_fat"))
                        vDBL_montar_vkwh_fat_ban = IIf(IsDBNull(row("vkwh_fat_ban")), 0, row("vkwh_fat_ban"))
                        vDBL_montar_qkw_fat = IIf(IsDBNull(row("qkw_fat")), 0, row("qkw_fat"))
                        vDBL_montar_vkw_fat = IIf(IsDBNull(row("vkw_fat")), 0, row("vkw_fat"))
                        vDBL_montar_qkw_fatu_p = IIf(IsDBNull(row("qkw_fatu_fp")), 0, row("qkw_fatu_fp"))
                        vDBL_montar_vkw_fatu_p = IIf(IsDBNull(row("vkw_fatu_fp")), 0, row("vkw_fatu_fp"))
                        vDBL_montar_receita_p = IIf(IsDBNull(row("vreceita")), 0, row("vreceita"))
                        vDBL_montar_vconreat_fp = IIf(IsDBNull(row("vconreat")), 0, row("vconreat"))
                        vDBL_montar_vdemreat_fp = IIf(IsDBNull(row("vdemreat")), 0, row("vdemreat"))
                        vDBL_montar_icms = IIf(IsDBNull(row("icms")), 0, row("icms"))
                        vDBL_montar_pis = IIf(IsDBNull(row("pis")), 0, row("pis"))
                        vDBL_montar_cofins = IIf(IsDBNull(row("cofins")), 0, row("cofins"))

                        ' Each class row's values are added into the running totals before that
                        ' row is inserted.
                        vDBL_montar_t_ncons = vDBL_montar_t_ncons + vDBL_montar_ncons
                        vDBL_montar_t_qkwh_fat = vDBL_montar_t_qkwh_fat + vDBL_montar_qkwh_fat
                        vDBL_montar_t_vkwh_fat = vDBL_montar_t_vkwh_fat + vDBL_montar_vkwh_fat
                        vDBL_montar_t_vkwh_fat_ban = vDBL_montar_t_vkwh_fat_ban + vDBL_montar_vkwh_fat_ban
                        vDBL_montar_t_qkw_fat = vDBL_montar_t_qkw_fat + vDBL_montar_qkw_fat
                        vDBL_montar_t_vkw_fat = vDBL_montar_t_vkw_fat + vDBL_montar_vkw_fat

                        vDBL_montar_t_qkw_fatu_p = vDBL_montar_t_qkw_fatu_p + vDBL_montar_qkw_fatu_p
                        vDBL_montar_t_vkw_fatu_p = vDBL_montar_t_vkw_fatu_p + vDBL_montar_vkw_fatu_p
                        vDBL_montar_t_receita_p = vDBL_montar_t_receita_p + vDBL_montar_receita_p
                        vDBL_montar_t_vconreat_fp = vDBL_montar_t_vconreat_fp + vDBL_montar_vconreat_fp
                        vDBL_montar_t_vdemreat_fp = vDBL_montar_t_vdemreat_fp + vDBL_montar_vdemreat_fp
                        vDBL_montar_t_icms = vDBL_montar_t_icms + vDBL_montar_icms
                        vDBL_montar_t_pis = vDBL_montar_t_pis + vDBL_montar_pis
                        vDBL_montar_t_cofins = vDBL_montar_t_cofins + vDBL_montar_cofins

                        ' The insert uses the backtick-free INSERT ... SET form, naming each
                        ' column with its value. Every column value is embedded as a quoted
                        ' literal.
                        vSTR_strSQL = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL SET "
                        ' Single quotes in the class description are doubled so the text stays
                        ' inside its literal. For example, a description O'X is written as 'O''X'.
                        vSTR_strSQL = vSTR_strSQL & "CLASSE = '" & Replace(vSTR_montar_ds_classe, "'", "''") & "' ,"
                        ' Numeric values are converted to text by concatenation and written as
                        ' quoted strings, so the database receives text for these columns.
                        vSTR_strSQL = vSTR_strSQL & "NCONS = '" & vDBL_montar_ncons & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWH = '" & vDBL_montar_qkwh_fat & "',"
                        vSTR_strSQL = vSTR_strSQL & "KW = '" & vDBL_montar_qkw_fat & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWULT = '" & vDBL_montar_qkw_fatu_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWHRS = '" & vDBL_montar_vkwh_fat & "',"
                        vSTR_strSQL = vSTR_strSQL & "BANDEIRARS = '" & vDBL_montar_vkwh_fat_ban & "',"
                        vSTR_strSQL = vSTR_strSQL & "RECEITA = '" & vDBL_montar_receita_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWRS = '" & vDBL_montar_vkw_fat & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWULTRS = '" & vDBL_montar_vkw_fatu_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "PIS = '" & vDBL_montar_pis & "',"
                        vSTR_strSQL = vSTR_strSQL & "ICMS = '" & vDBL_montar_icms & "',"
                        vSTR_strSQL = vSTR_strSQL & "COFINS = '" & vDBL_montar_cofins & "',"
                        ' REFATURAMENTO receives '0' or '1', matching the refaturado filter of the
                        ' pass that produced the row.
                        vSTR_strSQL = vSTR_strSQL & "REFATURAMENTO = '" & vSHORT_refat & "'"

                        ' The INSERT is sent through a separate query object and repository from
                        ' the ones used for the SELECT. Each class row is therefore written
                        ' immediately, one statement per row.
                        objExecAtualizaBancoDados.QUERY_NAME = vSTR_strSQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Next row
                End If
            Next vSHORT_refat

            ' dt is cleared only when both passes finish. After an exception it still holds the
            ' last result read.
            dt = Nothing
        Catch ex As Exception
            ' The error text comes from Err.Description, which Visual Basic fills from the caught
            ' exception. The routine name is added so the message shows which generator failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description _
                          & " - Rotina: " & "GeraImpressaoGrupoAConvencional" _
                          & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same two-pass work for groups AA, AV and AX, keeping the p and fp figures apart. It
    ''' inserts into AUX_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL. Any failure is shown in a message box
    ''' and the method returns normally.
    ''' </summary>
    Private Sub GeraImpressaoGrupoAHorossazonal()
        Try
            Dim istrNomeClasse As String

            Dim vSHORT_montar_ord_classe As Short

            Dim vSTR_montar_ds_classe As String
            Dim vSTR_ds_classe As String

            Dim vDBL_montar_ncons As Double

            Dim vDBL_montar_qkwh_fat_p As Double
            Dim vDBL_montar_qkwh_fat_fp As Double
            Dim vDBL_montar_vkwh_fat_p As Double
            Dim vDBL_montar_vkwh_fat_fp As Double
            Dim vDBL_montar_vkwh_fat_p_ban As Double
            Dim vDBL_montar_vkwh_fat_fp_ban As Double
            Dim vDBL_montar_qkw_fat_p As Double
            Dim vDBL_montar_qkw_fat_fp As Double
            Dim vDBL_montar_vkw_fat_p As Double
            Dim vDBL_montar_vkw_fat_fp As Double
            Dim vDBL_montar_qkw_fatu_p As Double
            Dim vDBL_montar_qkw_fatu_fp As Double
            Dim vDBL_montar_vkw_fatu_p As Double
            Dim vDBL_montar_vkw_fatu_fp As Double
            Dim vDBL_montar_vconreat_p As Double
            Dim vDBL_montar_vconreat_fp As Double
            Dim vDBL_montar_vdemreat_p As Double
            Dim vDBL_montar_vdemreat_fp As Double
            Dim vDBL_montar_receita_p As Double
            Dim vDBL_montar_receita_fp As Double
            Dim vDBL_montar_icms As Double
            Dim vDBL_montar_pis As Double
            Dim vDBL_montar_cofins As Double

            'Serve para o grupo A
            Dim vDBL_montar_t_ncons As Double

            ' As in the conventional routine, these totals are declared outside the pass loop.
            ' They therefore add up across all classes of both refaturado passes.
            Dim vDBL_montar_t_qkwh_fat_p As Double
            Dim vDBL_montar_t_qkwh_fat_fp As Double
            Dim vDBL_montar_t_vkwh_fat_p As Double
            Dim vDBL_montar_t_vkwh_fat_fp As Double
            Dim vDBL_montar_t_vkwh_fat_p_ban As Double
            Dim vDBL_montar_t_vkwh_fat_fp_ban As Double
            Dim vDBL_montar_t_qkw_fat_p As Double
            Dim vDBL_montar_t_qkw_fat_fp As Double
            Dim vDBL_montar_t_vkw_fat_p As Double
            Dim vDBL_montar_t_vkw_fat_fp As Double
            Dim vDBL_montar_t_qkw_fatu_p As Double
            Dim vDBL_montar_t_qkw_fatu_fp As Double
            Dim vDBL_montar_t_vkw_fatu_p As Double
            Dim vDBL_montar_t_vkw_fatu_fp As Double
            Dim vDBL_montar_t_vconreat_p As Double
            Dim vDBL_montar_t_vconreat_fp As Double
            Dim vDBL_montar_t_vdemreat_p As Double
            Dim vDBL_montar_t_vdemreat_fp As Double
            Dim vDBL_montar_t_receita_p As Double
            Dim vDBL_montar_t_receita_fp As Double
            Dim vDBL_montar_t_icms As Double
            Dim vDBL_montar_t_pis As Double
            Dim vDBL_montar_t_cofins As Double

            'Serve para o grupo A
            Dim vSTR_strSQL As String
            Dim vSHORT_refat As Short
            Dim i As Short

            ' Pass 0 reads rows with refaturado = 0 and pass 1 reads rows with refaturado = 1.
            ' Each pass's class rows are inserted before the next pass starts.
            For vSHORT_refat = 0 To 1
                If vSHORT_refat = 1 Then
                    For i = 1 To 3
                    Next
                End If

                vSTR_strSQL = ""
                vSTR_strSQL = vSTR_strSQL & "  SELECT " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        `ord_classe`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        `ds_classe`, " & vbNewLine
                ' Counts the rows whose four billed quantities add up to a non-negative number.
                ' Example: p and fp kWh of 100 and 50 with p and fp kW of -200 and 0 give -50,
                ' which counts 0. A NULL among the four makes the sum NULL, and that row counts 1.
                vSTR_strSQL = vSTR_strSQL & "        SUM(if((`qkwh_fat_p` + `qkwh_fat_fp` + `qkw_fat_p` + `qkw_fat_fp`) < 0, 0, 1)) `ncons`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkwh_fat_p`) `qkwh_fat_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkwh_fat_fp`) `qkwh_fat_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkwh_fat_p`) `vkwh_fat_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkwh_fat_fp`) `vkwh_fat_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkwh_fat_p_ban`) `vkwh_fat_p_ban`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkwh_fat_fp_ban`) `vkwh_fat_fp_ban`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkw_fat_p`) `qkw_fat_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkw_fat_fp`) `qkw_fat_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkw_fat_p`) `vkw_fat_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkw_fat_fp`) `vkw_fat_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkw_fatu_p`) `qkw_fatu_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`qkw_fatu_fp`) `qkw_fatu_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkw_fatu_p`) `vkw_fatu_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vkw_fatu_fp`) `vkw_fatu_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vconreat_p`) `vconreat_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vconreat_fp`) `vconreat_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vdemreat_p`) `vdemreat_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`vdemreat_fp`) `vdemreat_fp`, " & vbNewLine
                ' The p and fp revenue sums are aliased vreceita_p and vreceita_fp. Those aliases
                ' are what the reading code looks up, so renaming one side alone makes the lookup
                ' fail.
                vSTR_strSQL = vSTR_strSQL & "        SUM(`receita_p`) `vreceita_p`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`receita_fp`) `vreceita_fp`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`icms`) `icms`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`pis`) `pis`, " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "        SUM(`cofins`) `cofins` " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "    FROM " & istrTabela & " " & vbNewLine
                ' Three groups are pooled into one report. Unlike the conventional query, there is
                ' no usinas filter here, so rows with any usinas value are included.
                vSTR_strSQL = vSTR_strSQL & "   WHERE `grupo` IN( 'AA','AV','AX') " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "     AND `refaturado` = " & vSHORT_refat & " " & vbNewLine
                ' Grouping and ordering match the conventional query. Both auxiliary tables
                ' therefore receive classes in the same ord_classe order.
                vSTR_strSQL = vSTR_strSQL & "GROUP BY `ord_classe`, `ds_classe` " & vbNewLine
                vSTR_strSQL = vSTR_strSQL & "ORDER BY `ord_classe` ASC, `ds_classe` ASC "

                objAtualizaBancoDados.QUERY_NAME = vSTR_strSQL

                ' Consultar returns a fresh table for this pass, and it replaces the one from the
                ' previous pass in the shared dt field.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' Every column is guarded with the same DBNull-to-default pattern. A NULL
                        ' sum for a class becomes 0 and the class row is still inserted.
                        vSHORT_montar_ord_classe = IIf(IsDBNull(row("ord_classe")), 0, row("ord_classe"))
                        vSTR_montar_ds_classe = IIf(IsDBNull(row("ds_classe")), "", row("ds_classe"))
                        vDBL_montar_ncons = IIf(IsDBNull(row("ncons")), 0, row("ncons"))
                        vDBL_montar_qkwh_fat_p = IIf(IsDBNull(row("qkwh_fat_p")), 0, row("qkwh_fat_p"))
                        vDBL_montar_qkwh_fat_fp = IIf(IsDBNull(row("qkwh_fat_fp")), 0, row("qkwh_fat_fp"))
                        vDBL_montar_vkwh_fat_p = IIf(IsDBNull(row("vkwh_fat_p")), 0, row("vkwh_fat_p"))
                        vDBL_montar_vkwh_fat_fp = IIf(IsDBNull(row("vkwh_fat_fp")), 0, row("vkwh_fat_fp"))
                        vDBL_montar_vkwh_fat_p_ban = IIf(IsDBNull(row("vkwh_fat_p_ban")), 0, row("vkwh_fat_p_ban"))
                        vDBL_montar_vkwh_fat_fp_ban = IIf(IsDBNull(row("vkwh_fat_fp_ban")), 0, row("vkwh_fat_fp_ban"))
                        vDBL_montar_qkw_fat_p = IIf(IsDBNull(row("qkw_fat_p")), 0, row("qkw_fat_p"))
                        vDBL_montar_qkw_fat_fp = IIf(IsDBNull(row("qkw_fat_fp")), 0, row("qkw_fat_fp"))
                        vDBL_montar_vkw_fat_p = IIf(IsDBNull(row("vkw_fat_p")), 0, row("vkw_fat_p"))
                        vDBL_montar_vkw_fat_fp = IIf(IsDBNull(row("vkw_fat_fp")), 0, row("vkw_fat_fp"))
                        vDBL_montar_qkw_fatu_p = IIf(IsDBNull(row("qkw_fatu_p")), 0, row("qkw_fatu_p"))
                        vDBL_montar_qkw_fatu_fp = IIf(IsDBNull(row("qkw_fatu_fp")), 0, row("qkw_fatu_fp"))
                        vDBL_montar_vkw_fatu_p = IIf(IsDBNull(row("vkw_fatu_p")), 0, row("vkw_fatu_p"))
                        vDBL_montar_vkw_fatu_fp = IIf(IsDBNull(row("vkw_fatu_fp")), 0, row("vkw_fatu_fp"))
                        vDBL_montar_vconreat_p = IIf(IsDBNull(row("vconreat_p")), 0, row("vconreat_p"))
                        vDBL_montar_vconreat_fp = IIf(IsDBNull(row("vconreat_fp")), 0, row("vconreat_fp"))
                        vDBL_montar_vdemreat_p = IIf(IsDBNull(row("vdemreat_p")), 0, row("vdemreat_p"))
                        vDBL_montar_vdemreat_fp = IIf(IsDBNull(row("vdemreat_fp")), 0, row("vdemreat_fp"))
                        vDBL_montar_receita_p = IIf(IsDBNull(row("vreceita_p")), 0, row("vreceita_p"))
                        vDBL_montar_receita_fp = IIf(IsDBNull(row("vreceita_fp")), 0, row("vreceita_fp"))
                        vDBL_montar_icms = IIf(IsDBNull(row("icms")), 0, row("icms"))
                        vDBL_montar_pis = IIf(IsDBNull(row("pis")), 0, row("pis"))
                        vDBL_montar_cofins = IIf(IsDBNull(row("cofins")), 0, row("cofins"))

                        vDBL_montar_t_ncons = vDBL_montar_t_ncons + vDBL_montar_ncons
                        vDBL_montar_t_qkwh_fat_p = vDBL_montar_t_qkwh_fat_p + vDBL_montar_qkwh_fat_p
                        vDBL_montar_t_qkwh_fat_fp = vDBL_montar_t_qkwh_fat_fp + vDBL_montar_qkwh_fat_fp
                        vDBL_montar_t_vkwh_fat_p = vDBL_montar_t_vkwh_fat_p + vDBL_montar_vkwh_fat_p
                        vDBL_montar_t_vkwh_fat_fp = vDBL_montar_t_vkwh_fat_fp + vDBL_montar_vkwh_fat_fp
                        vDBL_montar_t_vkwh_fat_p_ban = vDBL_montar_t_vkwh_fat_p_ban + vDBL_montar_vkwh_fat_p_ban
                        vDBL_montar_t_vkwh_fat_fp_ban = vDBL_montar_t_vkwh_fat_fp_ban + vDBL_montar_vkwh_fat_fp_ban
                        vDBL_montar_t_qkw_fat_p = vDBL_montar_t_qkw_fat_p + vDBL_montar_qkw_fat_p
                        vDBL_montar_t_qkw_fat_fp = vDBL_montar_t_qkw_fat_fp + vDBL_montar_qkw_fat_fp
                        vDBL_montar_t_vkw_fat_p = vDBL_montar_t_vkw_fat_p + vDBL_montar_vkw_fat_p
                        vDBL_montar_t_vkw_fat_fp = vDBL_montar_t_vkw_fat_fp + vDBL_montar_vkw_fat_fp
                        vDBL_montar_t_qkw_fatu_p = vDBL_montar_t_qkw_fatu_p + vDBL_montar_qkw_fatu_p
                        vDBL_montar_t_qkw_fatu_fp = vDBL_montar_t_qkw_fatu_fp + vDBL_montar_qkw_fatu_fp
                        vDBL_montar_t_vkw_fatu_p = vDBL_montar_t_vkw_fatu_p + vDBL_montar_vkw_fatu_p
                        vDBL_montar_t_vkw_fatu_fp = vDBL_montar_t_vkw_fatu_fp + vDBL_montar_vkw_fatu_fp
                        vDBL_montar_t_vconreat_p = vDBL_montar_t_vconreat_p + vDBL_montar_vconreat_p
                        vDBL_montar_t_vconreat_fp = vDBL_montar_t_vconreat_fp + vDBL_montar_vconreat_fp
                        vDBL_montar_t_vdemreat_p = vDBL_montar_t_vdemreat_p + vDBL_montar_vdemreat_p
                        vDBL_montar_t_vdemreat_fp = vDBL_montar_t_vdemreat_fp + vDBL_montar_vdemreat_fp
                        vDBL_montar_t_receita_p = vDBL_montar_t_receita_p + vDBL_montar_receita_p
                        vDBL_montar_t_receita_fp = vDBL_montar_t_receita_fp + vDBL_montar_receita_fp
                        vDBL_montar_t_icms = vDBL_montar_t_icms + vDBL_montar_icms
                        vDBL_montar_t_pis = vDBL_montar_t_pis + vDBL_montar_pis
                        vDBL_montar_t_cofins = vDBL_montar_t_cofins + vDBL_montar_cofins

                        ' Builds one INSERT per class row, giving paired PONTA and FORAP columns
                        ' for each quantity and amount. Tax columns and the pass marker come at
                        ' the end.
                        vSTR_strSQL = "INSERT INTO AUX_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL SET "
                        ' Doubling single quotes keeps a quote inside the class description from
                        ' ending the literal early.
                        vSTR_strSQL = vSTR_strSQL & "CLASSE = '" & Replace(vSTR_montar_ds_classe, "'", "''") & "' ,"
                        vSTR_strSQL = vSTR_strSQL & "NCONS = '" & vDBL_montar_ncons & "',"
                        ' The _p figures go to the PONTA columns and the _fp figures go to the
                        ' FORAP columns. A new pair of sums has to follow the same pattern.
                        vSTR_strSQL = vSTR_strSQL & "KWHPONTA = '" & vDBL_montar_qkwh_fat_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWHFORAP = '" & vDBL_montar_qkwh_fat_fp & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWPONTA = '" & vDBL_montar_qkw_fat_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWFORAP = '" & vDBL_montar_qkw_fat_fp & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWULTPONTA = '" & vDBL_montar_qkw_fatu_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWULTFORAP = '" & vDBL_montar_qkw_fatu_fp & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWHRSPONTA = '" & vDBL_montar_vkwh_fat_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWHRSFORAP = '" & vDBL_montar_vkwh_fat_fp & "',"
                        vSTR_strSQL = vSTR_strSQL & "BANDEIRAPONTA = '" & vDBL_montar_vkwh_fat_p_ban & "',"
                        vSTR_strSQL = vSTR_strSQL & "BANDEIRAFORAP = '" & vDBL_montar_vkwh_fat_fp_ban & "',"
                        vSTR_strSQL = vSTR_strSQL & "RECEITAPONTA = '" & vDBL_montar_receita_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "RECEITAFORAP = '" & vDBL_montar_receita_fp & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWRSPONTA = '" & vDBL_montar_vkw_fat_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWRSFORAP = '" & vDBL_montar_vkw_fat_fp & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWRSULTPONTA = '" & vDBL_montar_vkw_fatu_p & "',"
                        vSTR_strSQL = vSTR_strSQL & "KWRSULTFORAP = '" & vDBL_montar_vkw_fatu_fp & "',"
                        vSTR_strSQL = vSTR_strSQL & "ICMS = '" & vDBL_montar_icms & "',"
                        vSTR_strSQL = vSTR_strSQL & "PIS = '" & vDBL_montar_pis & "',"
                        vSTR_strSQL = vSTR_strSQL & "COFINS = '" & vDBL_montar_cofins & "',"
                        ' The pass number is written as '0' or '1', so rows from both passes share
                        ' the table and differ only in REFATURAMENTO.
                        vSTR_strSQL = vSTR_strSQL & "REFATURAMENTO = '" & vSHORT_refat & "'"

                        objExecAtualizaBancoDados.QUERY_NAME = vSTR_strSQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Next row
                End If
            Next vSHORT_refat

            ' Reached only after both passes complete. An exception skips it, and control passes
            ' to the message box below.
            dt = Nothing
        Catch ex As Exception
            ' The message names this routine. The exception does not propagate, so a caller cannot
            ' tell from a return value that the inserts stopped early.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description _
                          & " - Rotina: " & "GeraImpressaoGrupoAHorossazonal" _
                          & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
