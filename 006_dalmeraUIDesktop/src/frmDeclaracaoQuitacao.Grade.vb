' Fills the lsvPendentes, lsvDia and lsvFaturas lists for the year chosen in dtpAno, handling one
' consumer unit at a time. A first query picks units from uc_faturamento and filters them by
' route, zona/livro/conta, situation and group. It also leaves out any unit that already has a
' declaracao_debito row for that year. For each unit with no qualifying invoice due inside the
' year, a second query lists its invoices, and each one not yet registered goes either to
' lsvPendentes or to lsvDia plus lsvFaturas. JaExisteGrade_Quitacao reports through the shared
' bQuitacao flag, and ValidaDadosGrade then GravaDeclaracao run after every unit.
Imports dalmera.FACADE
Imports dalmera.DB
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmDeclaracaoQuitacao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs entirely on the UI thread. Any exception ends the whole pass at that unit and is shown
    ''' in a message box. Units already passed to GravaDeclaracao are not undone by this method.
    ''' </summary>
    Private Sub EncheGrade()

        Dim IsDebSub As Boolean, i As Short
        Dim iContadorUC As Integer
        Dim dValorLiq As Double, sSit As String
        Dim Data_Pagto As Date, DataVenc As Date
        Dim sZona As String, sLivro As String, sConta As String
        Dim iConsId As Integer, iIniId As Integer
        ' Despite its prefix, dAno_Ref is a flag: it turns True when the in-year invoice check
        ' returns a row.
        Dim dAno_Ref As Boolean
        Dim sNome As String, sUf As String, sCep As String, sCidade As String
        Dim sDistrito As String, sBairro As String, sEndereco As String
        Dim sNumero As String, sComplemento As String, sQuadra As String
        Dim sLote As String, sUf_Entrega As String, sCep_Entrega As String
        Dim sCidade_Entrega As String, sDistrito_Entrega As String
        Dim sBairo_Entrega As String, sEnd_Entrega As String
        Dim sNum_Entrega As String, sComp_Entrega As String, sQuad_Entrega As String
        Dim sLot_Entrega As String, sCpf_Cnpj As String, sRg As String, sInsc As String
        Dim sFase As String, sTensao As String, sUF_Uc As String, sMesAno As String
        Dim sMesAno_ref As String
        Dim dNumNf As Double, dValorNF As Double
        ' iAgrupa holds text: the trimmed agrupa column for group B, or the constant 0 for group
        ' A.
        Dim sTaNf As String, iAgrupa As String
        Dim sRota As String
        Dim sQueryRota As String
        Dim sQueryRota2 As String

        Dim dtIniFat As Date
        Dim dtFimFat As Date

        Try

            ' The label is refreshed by hand because the long loop below blocks the message pump,
            ' so the text would otherwise not appear until the end.
            lblInfo.Text = " Buscando as unidades aguarde.... "
            lblInfo.Refresh()

            ' These are the bounds of the chosen year. The strings are converted to Date under the
            ' current culture, and both bounds are written back as yyyy-MM-dd in the invoice
            ' queries.
            dtIniFat = "01/01/" & Year(dtpAno.Value)
            dtFimFat = "31/12/" & Year(dtpAno.Value)

            ' Both strings stay empty, and no route filter is applied, unless chkRota is checked
            ' and at least one route after index 0 is ticked.
            sQueryRota = ""
            sQueryRota2 = ""

            If chkRota.CheckState = CheckState.Checked Then

                With lsvRotas

                    If .Items.Count > 0 Then
                        ' The route filter is built only when "Todas as rotas", at index 0,
                        ' is unchecked; the routes follow it from index 1.
                        If .Items(0).Checked = False Then

                            For i = 1 To .Items.Count - 1

                                If .Items.Item(i).Checked = True Then

                                    ' Each ticked route is double-quoted, with backslashes and
                                    ' inner quotes doubled, and followed by a comma. For example,
                                    ' ticking 0101 and 0203 leaves "0101","0203", in sQueryRota.
                                    sQueryRota = sQueryRota & """" & .Items(i).Text.Replace("\", "\\").Replace("""", """""") & ""","

                                End If

                            Next

                        End If
                    End If

                End With

            End If

            ' The trailing comma is cut before wrapping in IN, so the example becomes IN (
            ' "0101","0203") and is compared with the first four characters of uc.rota.
            If Len(Trim(sQueryRota)) > 0 Then
                sQueryRota2 = " AND MID(`uc`.`rota`, 1, 4) IN ( " & Microsoft.VisualBasic.Left(sQueryRota, (Len(sQueryRota) - 1)) & ") "
            End If

            Dim SQL As String = ""

            ' The column names and aliases selected here are the keys read from each DataRow
            ' below, so renaming one needs the matching dr(...) lookup changed too.
            SQL &= "SELECT `uc`.`rota`,         " & vbCrLf
            SQL &= "       `uc`.`zona`,         " & vbCrLf
            SQL &= "       `uc`.`livro`,        " & vbCrLf
            SQL &= "       `uc`.`conta`,        " & vbCrLf
            SQL &= "       `consum`.`consreg` AS `cons_id`,  " & vbCrLf
            SQL &= "       `uc`.`id`,           " & vbCrLf
            SQL &= "       `consum`.`nome`,     " & vbCrLf
            SQL &= "       `uc`.`uf`,           " & vbCrLf
            SQL &= "       `uc`.`cep`,          " & vbCrLf
            SQL &= "       `uc`.`cidade`,       " & vbCrLf
            SQL &= "       `uc`.`distrito`,     " & vbCrLf
            SQL &= "       `uc`.`bairro`,       " & vbCrLf
            SQL &= "       `uc`.`end`,          " & vbCrLf
            SQL &= "       `uc`.`numero`,       " & vbCrLf
            SQL &= "       `uc`.`complement`,   " & vbCrLf
            SQL &= "       `uc`.`quadra`,       " & vbCrLf
            SQL &= "       `uc`.`lote`,         " & vbCrLf
            SQL &= "       `uc`.`uf_entrega`,   " & vbCrLf
            SQL &= "       `uc`.`cep_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`cid_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`dis_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`bai_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`end_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`num_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`compl_entrega`," & vbCrLf
            SQL &= "       `uc`.`qua_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`lot_entrega`,  " & vbCrLf
            SQL &= "       `uc`.`cpf_cnpj`,     " & vbCrLf
            SQL &= "       `uc`.`rg`,           " & vbCrLf
            SQL &= "       `uc`.`insc`,         " & vbCrLf
            SQL &= "       `uc`.`fase`,         " & vbCrLf
            SQL &= "       `uc`.`tensao`,      " & vbCrLf

            ' Group B reads the meter from num and agrupa from the table. Group A reads eletr and
            ' a constant 0, so both shapes expose the medidor and agrupa columns.
            If opbGrupoB.Checked Then
                SQL &= "       `uc`.`num` AS `medidor`, " & vbCrLf
                SQL &= "       `uc`.`agrupa` AS `agrupa` " & vbCrLf
            Else
                SQL &= "       `uc`.`eletr` AS `medidor`, " & vbCrLf
                SQL &= "       0            AS `agrupa`   " & vbCrLf
            End If

            SQL &= "  FROM `uc_faturamento` AS `uc` " & vbCrLf
            ' When txtConsId has text, every unit row is joined to that one consumer id instead of
            ' its own cons_id. Val keeps only the leading number, so 42x becomes 42 and
            ' non-numeric text becomes 0.
            SQL &= String.Format("  LEFT JOIN `consum` AS `consum` ON `consum`.`consreg` = {0} ", If(Me.txtConsId.Text <> "", CStr(Val(Me.txtConsId.Text)), "`uc`.`cons_id`")) & vbCrLf
            ' WHERE 1 = 1 lets every optional filter after it start with AND, whichever ones are
            ' added.
            SQL &= " WHERE 1 = 1  "

            If Me.chkZLC.CheckState = CheckState.Checked Then

                ' These values sit inside double quotes, so backslashes and double quotes are
                ' doubled to keep the text inside the literal.
                SQL &= "   AND `uc`.`zona`  = """ & Me.txtZona.Text.Replace("\", "\\").Replace("""", """""") & """ "
                SQL &= "   AND `uc`.`livro` = """ & Me.txtLivro.Text.Replace("\", "\\").Replace("""", """""") & """ "
                SQL &= "   AND `uc`.`conta` = """ & Me.txtConta.Text.Replace("\", "\\").Replace("""", """""") & """ "

            End If

            ' The situation filter applies only while chkFaturas is unchecked; with it checked,
            ' units of every situation are read.
            If Me.chkFaturas.CheckState = CheckState.Unchecked Then

                ' Each chosen code is followed by a comma, except 'D', which is followed by a
                ' space. The next step drops that last character before closing the list, so
                ' Ligados plus Cortados gives IN('L','C' and then IN('L','C').
                SQL &= vbCrLf & "   AND `uc`.`situacao` IN("

                If Me.chkLigados.CheckState = CheckState.Checked Then

                    SQL &= "'L',"

                End If

                If Me.chkCortados.CheckState = CheckState.Checked Then

                    SQL &= "'C',"

                End If

                If Me.chkDesligados.CheckState = CheckState.Checked Then

                    SQL &= "'D' "

                End If

                SQL = Microsoft.VisualBasic.Left(SQL, Len(SQL) - 1) & ")"

            End If

            'Pega grupo A ou grupo B
            SQL &= " AND LEFT(`uc`.`grupo`, 1) = " & If(Me.opbGrupoB.Checked = True, "'B'", "'A'") & vbCrLf

            'Condição que verifica se já não há alguma declaração salva para aquela uc/ano
            SQL &= " AND NOT EXISTS(SELECT * FROM declaracao_debito db WHERE db.zona = uc.zona AND db.livro = uc.livro AND db.conta = uc.conta AND db.cons_id = consum.consreg AND db.ano = " & VB6.Format(Me.dtpAno.Value, "yyyy") & ")"
            ' The route filter lands after the group and NOT EXISTS clauses. Ordering by rota,
            ' zona, livro and conta fixes the order in which units are handled and added to the
            ' lists.
            SQL &= sQueryRota2 & " ORDER BY `rota` ASC, `zona` ASC, `livro` ASC, `conta` ASC "

            ' The same objAtualizaBancoDados object carries every query in this method, so
            ' QUERY_NAME must be set right before each Consultar call.
            objAtualizaBancoDados.QUERY_NAME = SQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' When no unit matches, nothing is added or saved and neither progress bar is touched.
            If dt.Rows.Count <> 0 Then

                ' The unit bar is given 0 and the unit total once here, then 1 at the end of each
                ' unit's pass.
                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt.Rows.Count, "")

                For Each dr As DataRow In dt.Rows

                    ' Null columns become empty strings and null ids become 0, so later
                    ' comparisons and SQL literals never see DBNull.
                    sRota = Trim(IIf(IsDBNull(dr("rota")), "", dr("rota")))
                    sZona = Trim(IIf(IsDBNull(dr("zona")), "", dr("zona")))
                    sLivro = Trim(IIf(IsDBNull(dr("livro")), "", dr("livro")))
                    sConta = Trim(IIf(IsDBNull(dr("conta")), "", dr("conta")))
                    iConsId = IIf(IsDBNull(dr("cons_id")), 0, dr("cons_id"))
                    iIniId = IIf(IsDBNull(dr("id")), 0, dr("id"))
                    ' Name and address fields pass through RemoverCaracter with True. Document
                    ' numbers, phase, voltage, meter and agrupa are only trimmed.
                    sNome = RemoverCaracter(Trim(IIf(IsDBNull(dr("nome")), "", dr("nome"))), True)
                    sUf = RemoverCaracter(Trim(IIf(IsDBNull(dr("uf")), "", dr("uf"))), True)
                    sCep = RemoverCaracter(Trim(IIf(IsDBNull(dr("cep")), "", dr("cep"))), True)
                    sCidade = RemoverCaracter(Trim(IIf(IsDBNull(dr("cidade")), "", dr("cidade"))), True)
                    sDistrito = RemoverCaracter(Trim(IIf(IsDBNull(dr("distrito")), "", dr("distrito"))), True)
                    sBairro = RemoverCaracter(Trim(IIf(IsDBNull(dr("bairro")), "", dr("bairro"))), True)
                    sEndereco = RemoverCaracter(Trim(IIf(IsDBNull(dr("end")), "", dr("end"))), True)
                    sNumero = RemoverCaracter(Trim(IIf(IsDBNull(dr("numero")), "", dr("numero"))), True)
                    sComplemento = RemoverCaracter(Trim(IIf(IsDBNull(dr("complement")), "", dr("complement"))), True)
                    sQuadra = RemoverCaracter(Trim(IIf(IsDBNull(dr("quadra")), "", dr("quadra"))), True)
                    sLote = RemoverCaracter(Trim(IIf(IsDBNull(dr("lote")), "", dr("lote"))), True)
                    sUf_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("uf_entrega")), "", dr("uf_entrega"))), True)
                    sCep_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("cep_entrega")), "", dr("cep_entrega"))), True)
                    sCidade_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("cid_entrega")), "", dr("cid_entrega"))), True)
                    sDistrito_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("dis_entrega")), "", dr("dis_entrega"))), True)
                    sBairo_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("bai_entrega")), "", dr("bai_entrega"))), True)
                    sEnd_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("end_entrega")), "", dr("end_entrega"))), True)
                    sNum_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("num_entrega")), "", dr("num_entrega"))), True)
                    sComp_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("compl_entrega")), "", dr("compl_entrega"))), True)
                    sQuad_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("qua_entrega")), "", dr("qua_entrega"))), True)
                    sLot_Entrega = RemoverCaracter(Trim(IIf(IsDBNull(dr("lot_entrega")), "", dr("lot_entrega"))), True)
                    sCpf_Cnpj = Trim(IIf(IsDBNull(dr("cpf_cnpj")), "", dr("cpf_cnpj")))
                    sRg = Trim(IIf(IsDBNull(dr("rg")), "", dr("rg")))
                    sInsc = Trim(IIf(IsDBNull(dr("insc")), "", dr("insc")))
                    sFase = Trim(IIf(IsDBNull(dr("fase")), "", dr("fase")))
                    sTensao = Trim(IIf(IsDBNull(dr("tensao")), "", dr("tensao")))
                    sUF_Uc = Trim(IIf(IsDBNull(dr("medidor")), "", dr("medidor")))
                    iAgrupa = Trim(IIf(IsDBNull(dr("agrupa")), "", dr("agrupa")))

                    ' The flag is reset for each unit so the previous unit's result cannot carry
                    ' over.
                    dAno_Ref = False

                    ' SQL can be reused here because dt already holds every unit row.
                    SQL = ""

                    SQL &= "SELECT cons_id " & vbCrLf
                    SQL &= "  FROM `nf` USE INDEX(keyflgst, keyzona, keylivro, keyconta, keycons) " & vbCrLf
                    ' This looks for at most one invoice of this unit, due within the chosen year,
                    ' whose flgst is neither P nor C. A null flgst also fails NOT IN and is not
                    ' counted.
                    SQL &= " WHERE `nf`.`flgst` NOT IN('P','C') " & vbCrLf
                    SQL &= "   AND `nf`.`cons_id` = " & iConsId & " " & vbCrLf
                    ' Here the values sit in single quotes, so single quotes are doubled instead
                    ' of double quotes.
                    SQL &= "   AND `nf`.`zona` = '" & sZona.Replace("\", "\\").Replace("'", "''") & "'" & vbCrLf
                    SQL &= "   AND `nf`.`livro` = '" & sLivro.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
                    SQL &= "   AND `nf`.`conta` = '" & sConta.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
                    SQL &= "   AND (`nf`.`datavenc` BETWEEN '" & VB6.Format(dtIniFat, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtFimFat, "yyyy-MM-dd") & "') " & vbCrLf
                    SQL &= " LIMIT 0, 1 "

                    objAtualizaBancoDados.QUERY_NAME = SQL

                    dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' Any returned row sets dAno_Ref; with LIMIT 0, 1 the loop runs at most once.
                    If dt1.Rows.Count <> 0 Then

                        For Each dr1 As DataRow In dt1.Rows

                            dAno_Ref = True

                        Next

                    End If

                    dt1 = Nothing

                    ' Units that have such an invoice in the year skip the listing entirely and
                    ' add no rows to any list.
                    If dAno_Ref = False Then
                        'Se a uc não teve leitura no ano da pesquisa pega o saldo devedor dos anos anteriores

                        SQL = ""

                        SQL &= "SELECT `nfp`.`numnf`,      " & vbCrLf
                        SQL &= "       `nfp`.`mesano`,     " & vbCrLf
                        SQL &= "       `nfp`.`mesano_ref`, " & vbCrLf
                        SQL &= "       `nfp`.`datavenc`,   " & vbCrLf
                        SQL &= "       `nfp`.`datapag`,    " & vbCrLf
                        SQL &= "       `nfp`.`datast`,     " & vbCrLf
                        SQL &= "       `nfp`.`valortot`,   " & vbCrLf
                        SQL &= "       `nfp`.`valorliq`,   " & vbCrLf
                        SQL &= "       `nfp`.`ta`,         " & vbCrLf
                        SQL &= "       `nfp`.`flgst`,       " & vbCrLf
                        ' mesano1 rewrites anomes_fat from yyyymm to mm/yyyy, and that text
                        ' becomes the month shown in lsvFaturas.
                        SQL &= "       DATE_FORMAT(STR_TO_DATE(`nfp`.`anomes_fat`, '%Y%m'), '%m/%Y') AS `mesano1` " & vbCrLf
                        SQL &= "  FROM `nf` AS `nfp`       " & vbCrLf
                        ' Unlike the in-year check, this query takes every invoice due up to the
                        ' end of the chosen year, earlier years included. It excludes only flgst
                        ' C, so invoices with other flags, P among them, are listed too.
                        SQL &= " WHERE `nfp`.`datavenc` <= '" & VB6.Format(dtFimFat, "yyyy-MM-dd") & "' " & vbCrLf
                        SQL &= "   AND `nfp`.`flgst` <> 'C' " & vbCrLf
                        SQL &= "   AND `nfp`.`cons_id`  = '" & iConsId & "' " & vbCrLf
                        SQL &= "   AND `nfp`.`zona`  = '" & sZona.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
                        SQL &= "   AND `nfp`.`livro` = '" & sLivro.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
                        SQL &= "   AND `nfp`.`conta` = '" & sConta.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
                        ' Invoices arrive oldest billing month first, so lsvDia years and
                        ' lsvFaturas rows are added in that order.
                        SQL &= " ORDER BY `anomes_fat` ASC "

                        objAtualizaBancoDados.QUERY_NAME = SQL

                        dt2 = repositorioAtualizaBancoDados.Consultar2(objAtualizaBancoDados)

                        If dt2.Rows.Count > 0 Then

                            ' The invoice bar restarts for each unit, using that unit's invoice
                            ' count.
                            BarraProgresso(ProgressBarF, lblPrecF, lblInfoF, 0, dt2.Rows.Count, "")

                            For Each dr2 As DataRow In dt2.Rows

                                sSit = Trim(IIf(IsDBNull(dr2("flgst")), "", dr2("flgst")))
                                sTaNf = Trim(IIf(IsDBNull(dr2("ta")), "01B1", dr2("ta")))
                                dNumNf = IIf(IsDBNull(dr2("numnf")), 0, dr2("numnf"))
                                sMesAno = Trim(IIf(IsDBNull(dr2("mesano")), "", dr2("mesano")))
                                sMesAno_ref = Trim(IIf(IsDBNull(dr2("mesano1")), "", dr2("mesano1")))
                                dValorLiq = IIf(IsDBNull(dr2("valorliq")), 0, dr2("valorliq"))

                                ' A zero, negative or null valorliq falls back to valortot. For
                                ' example, valorliq 0 and valortot 85.40 gives 85.40, and a null
                                ' valortot then gives 0.
                                If dValorLiq <= 0 Then
                                    dValorLiq = IIf(IsDBNull(dr2("valortot")), 0, dr2("valortot"))
                                End If

                                ' Missing dates become 1900-01-01 so Year(DataVenc) still works.
                                ' An invoice with no due date is therefore checked and listed
                                ' under year 1900.
                                Data_Pagto = IIf(IsDBNull(dr2("datapag")), "1900-01-01", dr2("datapag"))
                                DataVenc = IIf(IsDBNull(dr2("datavenc")), "1900-01-01", dr2("datavenc"))

                                ' IsDebSub is reset for each invoice, so only this invoice's
                                ' checks decide whether it is listed.
                                IsDebSub = False

                                ' An invoice that JaExisteReg reports for this unit, due-date
                                ' year, invoice number and mesano is skipped entirely.
                                If JaExisteReg(iConsId, sZona, sLivro, sConta, Year(DataVenc), 1, dNumNf, sMesAno) = False Then

                                    ' With chkFaturas checked, IsDebSub ends True when the year
                                    ' check sets bQuitacao. Otherwise it takes the answer of
                                    ' ExisteFat for the unit.
                                    If Me.chkFaturas.CheckState = CheckState.Checked Then

                                        ' bQuitacao holds only the latest JaExisteGrade_Quitacao
                                        ' result, so it must be read right after each call, before
                                        ' the next call overwrites it.
                                        Call JaExisteGrade_Quitacao(0, iConsId, sZona, sLivro, sConta, 0, "")
                                        If bQuitacao Then IsDebSub = True
                                        ' This uses the due-date year, the same key as the
                                        ' year rows added to lsvDia below.
                                        Call JaExisteGrade_Quitacao(1, iConsId, sZona, sLivro, sConta, 0, Year(DataVenc))
                                        If bQuitacao Then
                                            IsDebSub = True
                                        Else
                                            IsDebSub = ExisteFat(sZona, sLivro, sConta)
                                        End If
                                    Else

                                        ' With chkFaturas unchecked, every invoice that passed
                                        ' JaExisteReg goes on to the lists.
                                        IsDebSub = True

                                    End If

                                    If IsDebSub = True Then

                                        'Faturas pendentes de uma uc apta a declaração

                                        If sSit = "" Or sSit = "R" Then

                                            ' An empty or R situation sends the invoice to
                                            ' lsvPendentes. The kind 0 check guards the add, so a
                                            ' unit with several such invoices appears once.
                                            Call JaExisteGrade_Quitacao(0, iConsId, sZona, sLivro, sConta, 0, "")

                                            If bQuitacao = False Then

                                                With Me.lsvPendentes

                                                    ' The item text and the first subitem both carry the
                                                    ' cons id, so it fills two columns of the row.
                                                    .Items.Add(iConsId) 'Cons_id

                                                    .Items(.Items.Count - 1).SubItems.Add(iConsId) 'Cons_id
                                                    .Items(.Items.Count - 1).SubItems.Add(sZona) 'Zona
                                                    .Items(.Items.Count - 1).SubItems.Add(sLivro) 'Livro
                                                    .Items(.Items.Count - 1).SubItems.Add(sConta) 'Conta
                                                    .Items(.Items.Count - 1).SubItems.Add(sRota) 'Rota
                                                    .Items(.Items.Count - 1).SubItems.Add(sNome) 'Nome
                                                End With

                                            End If

                                        Else

                                            ' Any other situation adds a year row to lsvDia,
                                            ' guarded by the kind 1 check keyed on the due-date
                                            ' year, and then the invoice itself to lsvFaturas.
                                            Call JaExisteGrade_Quitacao(1, iConsId, sZona, sLivro, sConta, 0, Year(DataVenc))

                                            'Cadastra um ano
                                            If bQuitacao = False Then

                                                With Me.lsvDia

                                                    ' The row is the item text plus 33 subitems in fixed
                                                    ' column order. Inserting or removing a value shifts
                                                    ' every later column.
                                                    .Items.Add(iConsId) 'Cons_id

                                                    .Items(.Items.Count - 1).SubItems.Add(iConsId) 'Cons_id
                                                    .Items(.Items.Count - 1).SubItems.Add(sZona) 'Zona
                                                    .Items(.Items.Count - 1).SubItems.Add(sLivro) 'Livro
                                                    .Items(.Items.Count - 1).SubItems.Add(sConta) 'Conta
                                                    .Items(.Items.Count - 1).SubItems.Add(sRota) 'Rota
                                                    .Items(.Items.Count - 1).SubItems.Add(sNome) 'Nome
                                                    .Items(.Items.Count - 1).SubItems.Add(sUf) 'UF
                                                    .Items(.Items.Count - 1).SubItems.Add(sCep) 'CEP
                                                    .Items(.Items.Count - 1).SubItems.Add(sCidade) 'Cidade
                                                    .Items(.Items.Count - 1).SubItems.Add(sDistrito) 'Distrito
                                                    .Items(.Items.Count - 1).SubItems.Add(sBairro) 'Bairro
                                                    .Items(.Items.Count - 1).SubItems.Add(sEndereco) 'End.
                                                    .Items(.Items.Count - 1).SubItems.Add(sNumero) 'Num
                                                    .Items(.Items.Count - 1).SubItems.Add(sComplemento) 'Comp
                                                    .Items(.Items.Count - 1).SubItems.Add(sQuadra) 'Quad.
                                                    .Items(.Items.Count - 1).SubItems.Add(sLote) 'Lote

                                                    .Items(.Items.Count - 1).SubItems.Add(sUf_Entrega) 'UF-Entr

                                                    .Items(.Items.Count - 1).SubItems.Add(sCep_Entrega) 'CEP-Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sCidade_Entrega) 'Cidade-Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sDistrito_Entrega) 'Distrito-Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sBairo_Entrega) 'Bairro-Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sEnd_Entrega) 'End.-Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sNum_Entrega) 'Num.-Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sComp_Entrega) 'Comp.-Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sQuad_Entrega) 'Quad.- Entr
                                                    .Items(.Items.Count - 1).SubItems.Add(sLot_Entrega) 'Lote-Entr

                                                    .Items(.Items.Count - 1).SubItems.Add(sCpf_Cnpj) 'CPF / CNPJ
                                                    .Items(.Items.Count - 1).SubItems.Add(sRg) 'RG
                                                    .Items(.Items.Count - 1).SubItems.Add(sInsc) 'Insc Estadual
                                                    .Items(.Items.Count - 1).SubItems.Add(sFase) 'Fase
                                                    .Items(.Items.Count - 1).SubItems.Add(sTensao) 'Tensão
                                                    .Items(.Items.Count - 1).SubItems.Add(sUF_Uc) 'Medidor
                                                    .Items(.Items.Count - 1).SubItems.Add(iAgrupa) 'Agrupa
                                                    ' The year comes from the due date, so invoices due
                                                    ' in different years give separate lsvDia rows for
                                                    ' the same unit.
                                                    .Items(.Items.Count - 1).SubItems.Add(Year(DataVenc)) 'Ano

                                                End With

                                            End If

                                            ' The kind 2 check is keyed on invoice number and
                                            ' mesano and guards the lsvFaturas add, so the same
                                            ' invoice is not listed twice.
                                            Call JaExisteGrade_Quitacao(2, iConsId, sZona, sLivro, sConta, dNumNf, sMesAno)

                                            'Cadastra uma fatura como quitada, uma declaração saída em cada impressão
                                            If bQuitacao = False Then
                                                With Me.lsvFaturas

                                                    ' The item text is the mm/yyyy month built from
                                                    ' anomes_fat, not the raw mesano used in the checks.
                                                    .Items.Add(sMesAno_ref) 'Mês/Ano

                                                    .Items(.Items.Count - 1).SubItems.Add(iConsId) 'Cons_id
                                                    .Items(.Items.Count - 1).SubItems.Add(sZona) 'Zona
                                                    .Items(.Items.Count - 1).SubItems.Add(sLivro) 'Livro
                                                    .Items(.Items.Count - 1).SubItems.Add(sConta) 'Conta
                                                    .Items(.Items.Count - 1).SubItems.Add(dNumNf) 'Nota Fiscal
                                                    ' By this point dValorLiq already holds the valortot
                                                    ' fallback when valorliq was zero, negative or null.
                                                    .Items(.Items.Count - 1).SubItems.Add(dValorLiq) '.Valor
                                                    .Items(.Items.Count - 1).SubItems.Add(sSit) 'Status

                                                    .Items(.Items.Count - 1).SubItems.Add(DataVenc) 'Dt. Venc

                                                    .Items(.Items.Count - 1).SubItems.Add(Data_Pagto) 'Dt. Pagamento

                                                End With

                                            End If

                                        End If

                                    End If

                                End If

                                ' The invoice bar advances once for each invoice, including
                                ' invoices skipped by the checks above.
                                Call BarraProgresso(ProgressBarF, lblPrecF, lblInfoF, 1, 0, " faturas")

                            Next

                        End If

                        dt2 = Nothing

                    End If

                    ' The unit bar advances for every unit, whether or not any invoice was listed.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " unidades")

                    ' Validation and then saving run after every unit, including units that added
                    ' no rows, and each run sees the lists as they have built up so far.
                    Call ValidaDadosGrade()
                    Call GravaDeclaracao()

                Next

            Else

            End If

            dt = Nothing

        Catch ex As Exception

            ' Inside a Catch, Err.Description holds the caught exception's message. The routine
            ' name in the message is fixed text.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "EncheGrade" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
