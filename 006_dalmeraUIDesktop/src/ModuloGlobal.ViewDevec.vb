' Three helpers on the shared module: two look up one value each through
' repositorioAtualizaBancoDados.Consultar, and one only assembles SQL text for a caller to run.
' MD5_hash and fRetornaIBGE escape the input, build a SELECT, run it and read one column from the
' rows returned. If anything throws, they show a message box and return whatever had been
' assigned, or Nothing if nothing was. fRetornaView_DEVEC executes nothing and returns the query
' string.
Partial Module ModuloGlobal

#Region "METODOS"

    Public Function MD5_hash(ByVal sTexto As String) As String
        Dim entidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
        Dim dtPesquisa As System.Data.DataTable
        Dim strQuery As String
        Dim reader As System.Data.DataRow

        Try
                ' Backslashes and single quotes are doubled so the text stays inside the MySQL
                ' string literal; for example O'Neil is sent as O''Neil. CONVERT ... USING latin1
                ' returns the digest in that character set.
                strQuery = "SELECT CONVERT(MD5('" & Replace(Replace(sTexto, "\", "\\"), "'", "''") & "') USING latin1) hash"
                entidadeAtualizaBancoDados.QUERY_NAME = strQuery
                dtPesquisa = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

                ' With no row, the input text itself is returned. With rows, the last row's value
                ' wins, and a NULL hash gives "".
                If dtPesquisa.Rows.Count > 0 Then
                    For Each reader In dtPesquisa.Rows
                        MD5_hash = Trim(IIf(IsDBNull(reader("hash")) = True, "", reader("hash")))
                    Next
                Else
                    MD5_hash = sTexto
                End If

            MD5_hash = MD5_hash
        Catch ex As Exception
            ' Err.Description carries the caught exception's message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MD5_hash", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Public Function fRetornaIBGE(ByVal astrCodCidade As String) As String
        Try
            Dim sCAMPO As String = False
            Dim entidadeAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
            Dim repositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
            Dim strQuery As String
            Dim dt As System.Data.DataTable
            Dim reader As System.Data.DataRow

            ' The cidade table is qualified by the database name held in gstrBDCEPNSS, and the id
            ' is escaped the same way as in MD5_hash.
            strQuery = "SELECT * FROM " & gstrBDCEPNSS & ".`cidade` WHERE `id` = '" & Replace(Replace(astrCodCidade, "\", "\\"), "'", "''") & "'"
            entidadeAtualizaBancoDados.QUERY_NAME = strQuery
            dt = repositorioAtualizaBancoDados.Consultar(entidadeAtualizaBancoDados)

            ' Zero rows give "". With several matches, the last row's ibge is kept, and a NULL
            ' ibge gives "".
            If dt.Rows.Count > 0 Then
                For Each reader In dt.Rows

                    sCAMPO = Trim(IIf(IsDBNull(reader("ibge")) = True, "", reader("ibge")))
                Next
            Else
                sCAMPO = ""
            End If

            fRetornaIBGE = sCAMPO

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: fRetornaIBGE", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' sTabela is pasted in verbatim as the FROM table and as every column qualifier, so it must be
    ''' a bare table name. sFiltro follows "WHERE 1 = 1 " directly, so a non-empty filter must start
    ''' with AND or OR.
    ''' </summary>
    Public Function fRetornaView_DEVEC(sFiltro As String, sTabela As String, Optional bReserva As Boolean = False) As String
        fRetornaView_DEVEC = ""
        fRetornaView_DEVEC = fRetornaView_DEVEC & " SELECT " & sTabela & ".mesano,  " & vbNewLine
        ' The nested IFs are tested top to bottom and the first match wins, so the livreespecial =
        ' 1 test must stay above the plain 01AL00 test. Each new branch needs one more closing
        ' parenthesis on the 'Demais Classes' line.
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01A400'), 'Convencional', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01AA00'), 'Horo Sazonal Azul', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01AV00'), 'Horo Sazonal Verde', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF(((" & sTabela & ".`ta` = '01AL00')  AND (" & sTabela & ".`livreespecial` = 1)), 'Consumidor Livre Especial', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01AL00'), 'Consumidor Livre', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01AS00'), 'Suprimento', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01B100'), 'Residencial', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01B200'), 'Rural', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " IF((" & sTabela & ".`ta` = '01B400'), 'Iluminação Pública', " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " 'Demais Classes'))))))))) AS `grupo_tarifario`, " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " " & sTabela & ".`zona` AS `zona`," & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " " & sTabela & ".`livro` AS `livro`," & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " " & sTabela & ".`conta` AS `conta`," & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " " & sTabela & ".`grupo` AS `grupo`, " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " `ucb`.`cpf_cnpj` AS `cpf_cnpj`," & vbNewLine
        ' Item values are divided by 1000 and kept to three decimals; for example, 12345 becomes
        ' 12.345. Results above 9999999.999 do not fit decimal(10,3).
        fRetornaView_DEVEC = fRetornaView_DEVEC & " convert((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010010')/1000), decimal(10,3)) AS `consumo_ponta`," & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " convert((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010011')/1000), decimal(10,3)) AS `consumo_fora_ponta`," & vbNewLine
        ' Group B bills sum four items; every other group, including a NULL grupo, reads only
        ' 0302010009.
        fRetornaView_DEVEC = fRetornaView_DEVEC & " convert(IF((" & sTabela & ".`grupo` = 'B'),(((`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'030201009') + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010190')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010390')) + `BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010290')),`BUSCAVALORITEM`(" & sTabela & ".`itensserv`,'0302010009')), decimal (10,3)) AS `kwh_faturado` " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " FROM " & sTabela & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " FORCE INDEX FOR JOIN (`keyflgst`, `keymesanoref`, `keymesano`, `keycons`, `keyzona`, `keylivro`, `keyconta`, `keyclasse`, `keydatapag`, `keygrupo`, `idx_numnf`) " & vbNewLine
        ' No line break follows here, so the next piece relies on its leading space to keep the
        ' tokens apart.
        fRetornaView_DEVEC = fRetornaView_DEVEC & " LEFT JOIN `uc_faturamento` `ucb` ON `ucb`.`id` = " & sTabela & ".`unid_id` "
        fRetornaView_DEVEC = fRetornaView_DEVEC & " LEFT JOIN `consum` ON `consum`.`consreg` = " & sTabela & ".`cons_id` " & vbNewLine
        fRetornaView_DEVEC = fRetornaView_DEVEC & " LEFT JOIN `classe` ON `classe`.`codigo` = " & sTabela & ".`codclas` " & vbNewLine
        If bReserva = True Then
            ' Matching on both numnf and mesano keeps a bill number reused in another month from
            ' joining that month's reserve. The select list takes no reserva column, so the join
            ' only repeats bill rows when there are several matches.
            fRetornaView_DEVEC = fRetornaView_DEVEC & " LEFT JOIN `reserva` ON `reserva`.`numnf` = " & sTabela & ".`numnf` AND reserva.`mesano` = " & sTabela & ".`mesano`" & vbNewLine
        End If
        ' The always-true condition lets sFiltro be appended as AND clauses with no check for an
        ' existing WHERE.
        fRetornaView_DEVEC = fRetornaView_DEVEC & " WHERE 1 = 1 "
        fRetornaView_DEVEC = fRetornaView_DEVEC & sFiltro
    End Function

#End Region

End Module
