' Builds the report grids for one reference month, or for a quarter-end month when the annual
' option is on. It reads the group B bills of the selected classes and walks them once, in zone,
' book and account order. Class 9105 bills are enriched from three more queries (address,
' registration number, NIS) and written to mfgDados; bills of other classes go to mfgResidencial.
' Both kinds feed consumption-band totals in mfgTotal unless flgmedfat is S. The one query object
' objAtualizaBancoDados and the class-level tables dt, dt2, dt3 and dt5 are reused for every
' query. Grid redraw is off for the whole pass and is turned back on in both the normal and the
' error path.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmEmissaoTseeDmr
    Inherits System.Windows.Forms.Form

    '----------------------------------------------
    '--- Rotina para Encher a Grade com os Dados --
    '----------------------------------------------

    Private Sub EncheGrade()

        ' Any exception ends the whole pass, turns redraw back on and shows the message; rows
        ' already added to the grids stay where they are.
        Try

            Dim strMesano As String
            Dim strItensServ As String
            Dim strFase As String
            Dim strValida As String
            Dim strClasse As String
            Dim strCpfCnpj As String
            Dim strCodCidade As String
            Dim strFlgMedFat As String
            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim strGrupo As String
            Dim strSql As String

            Dim lngConsr As Integer
            Dim lngUnidadId As Integer
            ' Holds the reference month as the number YYYYMM, which goes unquoted into the nf
            ' filter.
            Dim intMesRefAcum As Integer

            Dim dteLeitura As Date
            Dim dteLeitAntes As Date

            Dim dblVlrItem As Double
            Dim dblAlqIcmsResid As Double
            Dim dblAlqIcmsBxaRnd As Double

            Dim strNomeNis As String
            Dim strNis As String
            Dim strCodFamiliar As String
            Dim strCidade As String
            Dim strCep As String
            Dim strEnd As String
            Dim strNumero As String
            Dim strComplement As String
            Dim strBairro As String
            Dim strMunicipio As String
            Dim strCodMunicipio As String

            Dim blnBpc As Boolean
            Dim blnApSaude As Boolean
            Dim dteCadBpc As Date
            Dim dtePCadastro As Date
            Dim strCpfNis As String
            Dim dblMatricula As Double
            ' The code fills and reads slots 1 to 5 of these arrays, one slot per consumption
            ' band: dblTotalA counts bills, dblTotalV sums the item value and dblTotalVRd sums the
            ' low-income value.
            Dim dblTotalA(5) As Double
            Dim dblTotalV(5) As Double
            Dim dblTotalVRd(5) As Double
            Dim rowIndex As Integer
            Dim colIndex As Integer
            'Variavel adicionada em 08/03/2017
            Dim dteDtNovoBx As Date

            ' Each band slot starts from zero on every call, so the totals written to mfgTotal row
            ' 2 cover only this pass.
            dblTotalA(1) = 0
            dblTotalA(2) = 0
            dblTotalA(3) = 0
            dblTotalA(4) = 0
            dblTotalA(5) = 0
            dblTotalV(1) = 0
            dblTotalV(2) = 0
            dblTotalV(3) = 0
            dblTotalV(4) = 0
            dblTotalV(5) = 0
            dblTotalVRd(1) = 0
            dblTotalVRd(2) = 0
            dblTotalVRd(3) = 0
            dblTotalVRd(4) = 0
            dblTotalVRd(5) = 0

            ' Redraw stays off while rows are added one at a time, so the grids do not repaint per
            ' row; both exit paths below turn it back on.
            mfgDados.Redraw = False
            mfgResidencial.Redraw = False
            mfgTotal.Redraw = False

            'Verifica em que mês acaba o novo Desconto
            dteDtNovoBx = GetConfig("datanovobxrenda", , , "")

            ' Annual mode takes the year of the picker and picks a quarter-end month by testing
            ' Mar, Jun and Sep in that order, with December as the fallback. With Jun checked,
            ' intMesRefAcum becomes the four year digits followed by 06.
            If opbAnual.Checked = True Then
                If chkMar.CheckState = CheckState.Checked Then
                    ' The year text and the month suffix are joined and converted implicitly to
                    ' the integer YYYYMM.
                    intMesRefAcum = VB6.Format(dtpMesAno.Value, "YYYY") & "03"
                    idteBase = "01/03/" & VB6.Format(dtpMesAno.Value, "YYYY")
                ElseIf chkJun.CheckState = CheckState.Checked Then
                    intMesRefAcum = VB6.Format(dtpMesAno.Value, "YYYY") & "06"
                    idteBase = "01/06/" & VB6.Format(dtpMesAno.Value, "YYYY")
                ElseIf chkSet.CheckState = CheckState.Checked Then
                    intMesRefAcum = VB6.Format(dtpMesAno.Value, "YYYY") & "09"
                    idteBase = "01/09/" & VB6.Format(dtpMesAno.Value, "YYYY")
                Else
                    intMesRefAcum = VB6.Format(dtpMesAno.Value, "YYYY") & "12"
                    idteBase = "01/12/" & VB6.Format(dtpMesAno.Value, "YYYY")
                End If
                'Alteração feita em 19/06/2017
                idteBase = UltimoDiaMes(Month(idteBase), Year(idteBase)) & "/" & VB6.Format(idteBase, "MM/yyyy")

            Else

                ' Monthly mode takes YYYYMM straight from the picker and builds idteBase as the
                ' last day of that month, in the same day/MM/yyyy form.
                intMesRefAcum = VB6.Format(dtpMesAno.Value, "YYYYMM")
                idteBase = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")
            End If

            ' Refresh repaints the label at once, because the loop below keeps the UI thread busy
            ' until it ends.
            lblInfo.Text = " Buscando os dados..."
            lblInfo.Refresh()

            ' strCodMunicipio caches the six-character city code of the last municipality lookup
            ' across all bills; starting it empty forces a lookup for the first 9105 bill.
            strCodMunicipio = ""

            '-------------------------------------------------
            '--- Busca feita com novo sistema de arquivos ----
            '-------------------------------------------------

            strSql = ""
            ' The base query keeps the group B bills whose reference month equals intMesRefAcum,
            ' and class and cancellation filters are added below.
            strSql = strSql & "SELECT " & vbCrLf
            strSql = strSql & "       `nf`.`numnf`, " & vbCrLf
            strSql = strSql & "       `nf`.`mesano`, " & vbCrLf
            strSql = strSql & "       `nf`.`mesano_ref`, " & vbCrLf
            strSql = strSql & "       `nf`.`zona`, " & vbCrLf
            strSql = strSql & "       `nf`.`livro`, " & vbCrLf
            strSql = strSql & "       `nf`.`conta`, " & vbCrLf
            strSql = strSql & "       `nf`.`codclas`, " & vbCrLf
            strSql = strSql & "       `nf`.`fase`, " & vbCrLf
            strSql = strSql & "       `nf`.`dataleit`, " & vbCrLf
            strSql = strSql & "       `nf`.`dataleitant`, " & vbCrLf
            strSql = strSql & "       `nf`.`datast`, " & vbCrLf
            strSql = strSql & "       `nf`.`itensserv`, " & vbCrLf
            strSql = strSql & "       `nf`.`grupo`, " & vbCrLf
            strSql = strSql & "       `nf`.`flgst`, " & vbCrLf
            strSql = strSql & "       `nf`.`cons_id`, " & vbCrLf
            strSql = strSql & "       `nf`.`unid_id`, " & vbCrLf
            strSql = strSql & "       `nf`.`cpf_cnpj`, " & vbCrLf
            strSql = strSql & "       `nf`.`flgmedfat` " & vbCrLf
            strSql = strSql & "  FROM `nf` " & vbCrLf
            strSql = strSql & " WHERE `nf`.`mesano_ref` = " & intMesRefAcum & " " & vbCrLf
            strSql = strSql & "   AND `nf`.`grupo` = '" & "B" & "' " & vbCrLf

            ' With validation on and txtValida filled, only class 9105 is read. The exception is
            ' base years up to the cutoff year in the code: those keep the wide 9100 to 9999
            ' range, except December of that year, which also uses 9105 alone. Without validation
            ' the wide range is used.
            If iblnValida = True And txtValida.Text <> "" Then
                'Alteração feita em 28/11/2017, estava sendo usado o mesmo comando para qualquer data
                If Year(idteBase) <= 2016 Then
                    If Year(idteBase) = 2016 And Month(idteBase) = 12 Then
                        strSql = strSql & "   AND (`nf`.`codclas` = '9105') " & vbCrLf
                    Else
                        ' BETWEEN compares text here, so it matches the numeric range only for
                        ' class codes of four characters.
                        strSql = strSql & "   AND (`nf`.`codclas` BETWEEN '9100' AND '9999') " & vbCrLf
                    End If
                Else
                    strSql = strSql & "   AND (`nf`.`codclas` = '9105') " & vbCrLf
                End If
            Else
                strSql = strSql & "   AND (`nf`.`codclas` BETWEEN '9100' AND '9999') " & vbCrLf
            End If

            ' A bill with flgst C is still read when its status date is after the base date, so a
            ' bill cancelled after month end counts for that month.
            strSql = strSql & "   AND (`nf`.`flgst` <> 'C' OR (`nf`.`flgst` = 'C' AND `nf`.`datast` > '" & VB6.Format(idteBase, "yyyy-MM-dd") & "')) "
            ' Within one account, sorting flgmedfat ascending puts an N bill before an S bill.
            strSql = strSql & " ORDER BY `zona` ASC, `livro` ASC, `conta` ASC, `flgmedfat` ASC "

            ' QUERY_NAME has to be set before each Consultar call, because the same query object
            ' serves every lookup in the loop.
            objAtualizaBancoDados.QUERY_NAME = strSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no matching bills the grids keep their current rows, and only redraw is
            ' restored.
            If dt.Rows.Count > 0 Then
                ' The progress bar is sized to the bill count here and moves one step at the end
                ' of each pass through the loop.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                For Each odr As DataRow In dt.Rows

                    ' Each column gets a default when it is null; IIf is checked first because
                    ' Trim or an implicit conversion of a DBNull would raise an error.
                    strMesano = Trim(IIf(IsDBNull(odr.Item("mesano")), "", odr.Item("mesano")))
                    strZona = Trim(IIf(IsDBNull(odr.Item("zona")), "000", odr.Item("zona")))
                    strLivro = Trim(IIf(IsDBNull(odr.Item("livro")), "00", odr.Item("livro")))
                    strConta = Trim(IIf(IsDBNull(odr.Item("conta")), "000000", odr.Item("conta")))
                    strGrupo = Trim(IIf(IsDBNull(odr.Item("grupo")), "B", odr.Item("grupo")))
                    ' Null identifiers become the text 0, which converts implicitly to the Integer
                    ' 0.
                    lngConsr = IIf(IsDBNull(odr.Item("cons_id")), "0", odr.Item("cons_id"))
                    lngUnidadId = IIf(IsDBNull(odr.Item("unid_id")), "0", odr.Item("unid_id"))
                    strClasse = Trim(IIf(IsDBNull(odr.Item("codclas")), "0000", odr.Item("codclas")))
                    ' A null reading date becomes a fixed placeholder date, and that date is still
                    ' passed to the value functions below.
                    dteLeitura = IIf(IsDBNull(odr.Item("dataleit")), "1900-01-01", odr.Item("dataleit"))
                    dteLeitAntes = IIf(IsDBNull(odr.Item("dataleitant")), "1900-01-01", odr.Item("dataleitant"))
                    strItensServ = Trim(IIf(IsDBNull(odr.Item("itensserv")), "", odr.Item("itensserv")))
                    strFase = Trim(IIf(IsDBNull(odr.Item("fase")), "M", odr.Item("fase")))
                    strCpfCnpj = Trim(IIf(IsDBNull(odr.Item("cpf_cnpj")), "", odr.Item("cpf_cnpj")))
                    ' A null flag is read as N, so the bill is handled like one not flagged S: it
                    ' enters the totals and skips ValidaRefaturamento.
                    strFlgMedFat = Trim(IIf(IsDBNull(odr.Item("flgmedfat")), "N", odr.Item("flgmedfat")))

                    ' The item value is taken from itensserv by the fixed item code and rounded to
                    ' 0 decimals. The band tests below step from 30 to 31, 50 to 51 and so on, so
                    ' they need a whole number.
                    dblVlrItem = Arredondar(BuscaVlrItem(strItensServ, "030201009"), 0)
                    ' Class 9101 gets the Residencial figure and every other class gets BaixaRenda
                    ' with an empty last argument; for class 9105 this value is computed again
                    ' before use.
                    If strClasse <> "9101" Then

                        'Chamada da função para buscar o valor da Renda
                        dblAlqIcmsBxaRnd = Arredondar(BaixaRenda(dblVlrItem, dteLeitAntes, dteLeitura, ""), 2)
                    Else

                        'Tarifa Social
                        dblAlqIcmsBxaRnd = Arredondar(Residencial(dblVlrItem, dteLeitAntes, dteLeitura), 2)
                    End If

                    'Baixa Renda
                    'Faixa 1
                    If strClasse <> "9105" And strFlgMedFat <> "S" Then
                    ' Example: an item value of 45 fails the first test and matches 31 to 50. Slot
                    ' 2 then gains one bill, 45 in value and the bill's low-income figure.
                    If dblVlrItem <= 30 Then
                        ' These running totals grow only for bills of other classes that were not
                        ' re-billed. They are the values later copied into mfgTotal row 2.
                        dblTotalA(1) = dblTotalA(1) + 1
                        dblTotalV(1) = dblTotalV(1) + dblVlrItem
                        dblTotalVRd(1) = dblTotalVRd(1) + dblAlqIcmsBxaRnd

                        'Faixa 2
                    ElseIf dblVlrItem >= 31 And dblVlrItem <= 50 Then
                        dblTotalA(2) = dblTotalA(2) + 1
                        dblTotalV(2) = dblTotalV(2) + dblVlrItem
                        dblTotalVRd(2) = dblTotalVRd(2) + dblAlqIcmsBxaRnd

                        'Faixa 3
                    ElseIf dblVlrItem >= 51 And dblVlrItem <= 100 Then
                        dblTotalA(3) = dblTotalA(3) + 1
                        dblTotalV(3) = dblTotalV(3) + dblVlrItem
                        dblTotalVRd(3) = dblTotalVRd(3) + dblAlqIcmsBxaRnd

                        'Faixa 4
                    ElseIf dblVlrItem >= 101 And dblVlrItem <= 220 Then
                        dblTotalA(4) = dblTotalA(4) + 1
                        dblTotalV(4) = dblTotalV(4) + dblVlrItem
                        dblTotalVRd(4) = dblTotalVRd(4) + dblAlqIcmsBxaRnd

                        'Faixa 5
                    ElseIf dblVlrItem > 220 Then
                        ' Only whole values above 220 reach this test, so a value of 221 or more
                        ' lands in slot 5.
                        dblTotalA(5) = dblTotalA(5) + 1
                        dblTotalV(5) = dblTotalV(5) + dblVlrItem
                        dblTotalVRd(5) = dblTotalVRd(5) + dblAlqIcmsBxaRnd

                    End If
                    End If

                    '-------------------------------------------------------
                    '--- Aqui é feita a validação dos Unidade validadas ----
                    '-------------------------------------------------------
                    If strClasse = "9105" Then

                        '---------------------------------------------------
                        '--- Aqui é buscado os endereços das Unidades ------
                        '---------------------------------------------------
                        strSql = ""
                        ' The unit's billing address is matched on its id together with zone, book
                        ' and account; single quotes in the text keys are doubled so they stay
                        ' inside the SQL literals.
                        strSql = strSql & "SELECT * "
                        strSql = strSql & "  FROM `uc_faturamento` "
                        strSql = strSql & " WHERE `id` =  " & lngUnidadId & " "
                        strSql = strSql & "   AND `zona`    = '" & Replace(strZona, "'", "''") & "' "
                        strSql = strSql & "   AND `livro`   = '" & Replace(strLivro, "'", "''") & "' "
                        strSql = strSql & "   AND `conta`   = '" & Replace(strConta, "'", "''") & "' "


                        objAtualizaBancoDados.QUERY_NAME = strSql
                        dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        ' When several address rows match, each one overwrites the last, so the
                        ' final row returned fills the fields.
                        If dt2.Rows.Count > 0 Then
                            For Each odr2 As DataRow In dt2.Rows
                                strCodCidade = Trim(IIf(IsDBNull(odr2.Item("codcidade")), "000000", odr2.Item("codcidade")))
                                strCidade = RetiraAcentuacao(Trim(IIf(IsDBNull(odr2.Item("cidade")), gstrEmpresa_Cidade, odr2.Item("cidade"))))
                                ' Dash, slash and dot are removed from the postcode, which is then
                                ' padded to eight digits; a null postcode becomes eight zeros.
                                strCep = VB6.Format(Str_Retira(Trim(IIf(IsDBNull(odr2.Item("cep")), "00000000", odr2.Item("cep"))), "-/.", ""), "00000000")
                                strEnd = RetiraAcentuacao(Trim(IIf(IsDBNull(odr2.Item("end")), "", odr2.Item("end"))))
                                strNumero = RetiraAcentuacao(Trim(IIf(IsDBNull(odr2.Item("numero")), "", odr2.Item("numero"))))
                                strComplement = RetiraAcentuacao(Trim(IIf(IsDBNull(odr2.Item("complement")), "", odr2.Item("complement"))))
                                strBairro = RetiraAcentuacao(Trim(IIf(IsDBNull(odr2.Item("bairro")), "", odr2.Item("bairro"))))

                                ' The lookup is skipped when the first six characters of the city
                                ' code match the cached code, so units in the same city reuse
                                ' strMunicipio. The code is used first; the city name is used only
                                ' when the code is empty. A null code is already 000000 here, not
                                ' empty.
                                If strCodMunicipio = "" Or strCodMunicipio <> Strings.Left(strCodCidade, 6) Then
                                    If strCodCidade <> "" Then
                                        strMunicipio = BuscaIbge(0, strCodCidade, "")
                                    ElseIf strCidade <> "" Then
                                        strMunicipio = BuscaIbge(0, "", strCidade)
                                    Else
                                        strMunicipio = ""
                                    End If
                                    ' The cache key is updated even when the lookup went by name.
                                    ' An empty code leaves the key empty, so the next unit
                                    ' triggers a lookup again.
                                    strCodMunicipio = Strings.Left(strCodCidade, 6)
                                End If

                            Next

                        Else
                            ' With no address row, every address field and the cache key are
                            ' cleared, so nothing from the previous unit reaches this row.
                            strCodCidade = ""
                            strCidade = ""
                            strCep = ""
                            strEnd = ""
                            strNumero = ""
                            strComplement = ""
                            strBairro = ""
                            strMunicipio = ""
                            strCodMunicipio = ""
                        End If

                        '-----------------------------------------------------------
                        '--- Aqui é feita a busca feita na Tabela de Consumidores --
                        '--- Consumidores Registro                               --
                        '-----------------------------------------------------------

                        strSql = ""
                        strSql = strSql & "SELECT * "
                        strSql = strSql & "  FROM `consum` "
                        ' The registration number is looked up by consreg; the last matching row
                        ' wins, and no match gives 0.
                        strSql = strSql & " WHERE `consreg` =  " & lngConsr & " "

                        objAtualizaBancoDados.QUERY_NAME = strSql
                        dt5 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt5.Rows.Count > 0 Then
                            For Each odr5 As DataRow In dt5.Rows
                                dblMatricula = IIf(IsDBNull(odr5.Item("Matricula")), "0", odr5.Item("Matricula"))
                            Next
                        Else
                            dblMatricula = 0
                        End If

                        '-------------------------------------------------------
                        '--- Aqui é feita a busca feita na Tabela de Nis --------
                        '-------------------------------------------------------

                        strSql = ""
                        strSql = strSql & "SELECT * "
                        strSql = strSql & "  FROM `nis` "
                        ' NIS rows are kept unless their event is D with a change date on or
                        ' before the base date, so a deletion after month end does not affect this
                        ' month.
                        strSql = strSql & " WHERE `unid_id` = " & lngUnidadId & " "
                        strSql = strSql & "   AND (`evento` <> 'D' OR (`evento` = 'D' AND `data_alteracao` > '" & VB6.Format(idteBase, "yyyy-MM-dd") & "') ) " & vbCrLf

                        objAtualizaBancoDados.QUERY_NAME = strSql
                        dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt3.Rows.Count > 0 Then

                            ' As in the other lookups, the last NIS row returned fills the fields.
                            For Each odr3 As DataRow In dt3.Rows

                                ' The BPC and health flags are true only for the text S; null
                                ' counts as N.
                                blnBpc = IIf(IsDBNull(odr3.Item("bpc")), "N", odr3.Item("bpc")) = "S"
                                blnApSaude = IIf(IsDBNull(odr3.Item("ap_saude")), "N", odr3.Item("ap_saude")) = "S"
                                strNomeNis = RetiraAcentuacao(Trim(IIf(IsDBNull(odr3.Item("nome_nis")), "", odr3.Item("nome_nis"))))
                                strNis = Str_Retira(Trim(IIf(IsDBNull(odr3.Item("nis")), "", odr3.Item("nis"))), "-./", "")
                                strCodFamiliar = Str_Retira(Trim(IIf(IsDBNull(odr3.Item("cod_familiar_fam")), "", odr3.Item("cod_familiar_fam"))), "-./", "")
                                dteCadBpc = IIf(IsDBNull(odr3.Item("dtcadbf")), "1900-01-01", odr3.Item("dtcadbf"))
                                dtePCadastro = IIf(IsDBNull(odr3.Item("data_cadastro")), "1900-01-01", odr3.Item("data_cadastro"))
                                strCpfNis = Trim(IIf(IsDBNull(odr3.Item("cpf_nis")), "", odr3.Item("cpf_nis")))

                            Next

                        Else
                            ' With no NIS row, every NIS field is reset, including the placeholder
                            ' dates, so the previous unit's data cannot carry over.
                            blnBpc = False
                            blnApSaude = False
                            strNomeNis = ""
                            strNis = ""
                            strCodFamiliar = ""
                            dteCadBpc = "1900-01-01"
                            dtePCadastro = "1900-01-01"
                            strCpfNis = ""
                        End If

                        '-------------------------------------------------------------------------------------
                        '--- Aqui é feita a validação se está ou não inserido alguma observação           ----
                        '-------------------------------------------------------------------------------------

                        If strFlgMedFat = "S" Then

                            ' strValida is only refreshed for bills flagged S and is only read
                            ' under the same condition below, so a value from an earlier bill is
                            ' never shown.
                            strValida = ValidaRefaturamento(dteLeitura, dteLeitAntes, lngUnidadId, strZona, strLivro, strConta)

                        End If

                        ' The discount value depends on two checkboxes. With REN 821 and the
                        ' special tariff it comes from Ren821ViradaTarifa, with REN 821 alone from
                        ' BaixaRenda, both with the fixed nine-digit argument. Otherwise it comes
                        ' from Residencial.
                        If chkREN_821_2018.CheckState = CheckState.Checked Then
                            If chkTarifaEspecial.CheckState = CheckState.Checked Then
                                dblAlqIcmsResid = Arredondar(Ren821ViradaTarifa(dblVlrItem, dteLeitAntes, dteLeitura, "999999999"), 2)
                            Else
                                dblAlqIcmsResid = Arredondar(BaixaRenda(dblVlrItem, dteLeitAntes, dteLeitura, "999999999"), 2)
                            End If
                        Else
                            dblAlqIcmsResid = Arredondar(Residencial(dblVlrItem, dteLeitAntes, dteLeitura), 2)
                        End If

                        ' The low-income value is computed again with the same BaixaRenda call as
                        ' the non-9101 branch above; the grid row and the totals use this figure.
                        dblAlqIcmsBxaRnd = Arredondar(BaixaRenda(dblVlrItem, dteLeitAntes, dteLeitura, ""), 2)
                        With mfgDados

                            ' Each 9105 bill adds one row; column 0 joins zone, book and account
                            ' with no separator.
                            .Rows = .Rows + 1
                            .set_TextMatrix(.Rows - 1, 0, strZona & strLivro & strConta)
                            .set_TextMatrix(.Rows - 1, 1, strMunicipio)
                            .set_TextMatrix(.Rows - 1, 2, strCep)
                            ' The number is added after a comma only when present, so a street
                            ' with number 12 shows as the street followed by ", 12".
                            .set_TextMatrix(.Rows - 1, 3, strEnd & IIf(strNumero <> "", ", " & strNumero, ""))
                            .set_TextMatrix(.Rows - 1, 4, strComplement)
                            ' Column 5 holds 4 for BPC beneficiaries and 1 for everyone else.
                            .set_TextMatrix(.Rows - 1, 5, IIf(blnBpc = True, 4, 1))

                            ' Column 6 codes the flag: 5 when flgmedfat is S and
                            ' ValidaRefaturamento returned nothing, 1 when it returned text (that
                            ' text goes to column 17), and 0 when the flag is not S.
                            If strFlgMedFat = "S" Then
                                If strValida = "" Then
                                    .set_TextMatrix(.Rows - 1, 6, 5)
                                    .set_TextMatrix(.Rows - 1, 17, "")
                                Else
                                    .set_TextMatrix(.Rows - 1, 6, 1)
                                    .set_TextMatrix(.Rows - 1, 17, strValida)
                                End If
                            Else
                                .set_TextMatrix(.Rows - 1, 6, 0)
                                .set_TextMatrix(.Rows - 1, 17, "")
                            End If

                            .set_TextMatrix(.Rows - 1, 7, strMesano)
                            .set_TextMatrix(.Rows - 1, 8, VB6.Format(dblVlrItem, "#,##0.00"))      'Valor Item 45
                            .set_TextMatrix(.Rows - 1, 9, VB6.Format(dblAlqIcmsResid, "#,##0.00")) 'Valor de Desconto
                            .set_TextMatrix(.Rows - 1, 10, VB6.Format(dblAlqIcmsBxaRnd, "#,##0.00")) 'Valor de Baixa Renda
                            .set_TextMatrix(.Rows - 1, 11, strNomeNis)
                            '----------------------------------------------------
                            '--- Código do NIS                                ---
                            '----------------------------------------------------
                            If IsNumeric(strNis) Then
                                .set_TextMatrix(.Rows - 1, 12, VB6.Format(IIf(blnBpc = True, Strings.Left(Val(strNis), 10), strNis), IIf(blnBpc = True, "0000000000", "00000000000")))
                            Else
                                .set_TextMatrix(.Rows - 1, 12, strNis)
                            End If

                            '----------------------------------------------------
                            '--- Converte a cadastro no programa.             ---
                            '----------------------------------------------------
                            .set_TextMatrix(.Rows - 1, 13, dtePCadastro)

                            '----------------------------------------------------
                            '--- Identifica se o consumidor é beneficiário    ---
                            '--- do BPC.
                            '----------------------------------------------------
                            .set_TextMatrix(.Rows - 1, 14, IIf(blnBpc = True, "S", "N"))
                            .set_TextMatrix(.Rows - 1, 15, IIf(blnApSaude = True, "S", "N"))
                            .set_TextMatrix(.Rows - 1, 16, strCpfNis)
                            ' The family code goes through Val, is cut to 11 characters and padded
                            ' to 11 digits, so an empty code shows as 11 zeros.
                            .set_TextMatrix(.Rows - 1, 18, VB6.Format(Strings.Left(Val(strCodFamiliar), 11), "00000000000"))
                            .set_TextMatrix(.Rows - 1, 19, dblMatricula)
                        End With

                        '------------------------------------------------------
                        '--- Aqui é carrega os totais da Residencial        ---

                        If strFlgMedFat <> "S" Then
                            ' Non-BPC bills use row 3 and BPC bills use row 6. Each bill adds 1 to
                            ' the count, its item value 5 rows lower, its low-income value 10 rows
                            ' lower, and the discount minus the low-income value 5 columns to the
                            ' right on that last row. Each cell is read back and increased, with
                            ' empty or non-numeric text counted as 0.
                            With mfgTotal

                                '----------------------------------------------
                                '*** Mapeamento dos TextMatrix ***
                                '----------------------------------------------

                                '*** COLUNAS ***
                                ' 0 - Totais de Faixas de Consumo
                                ' 1 - Faixa 1 (Consumo de 0 até 30)
                                ' 2 - Faixa 2 (Consumo de 31 até 50)
                                ' 3 - Faixa 3 (Consumo de 51 até 100)
                                ' 4 - Faixa 4 (Consumo de 101 até 220)
                                ' 5 - Faixa 5 (Consumo acima de 220)

                                rowIndex = IIf(blnBpc = True, 6, 3)

                                ' Example for a non-BPC bill of value 75: column 3 is chosen; row
                                ' 3 gains 1, row 8 gains 75, row 13 gains the low-income value,
                                ' and row 13 column 8 gains the discount minus that value.
                                If dblVlrItem <= 30 Then
                                    colIndex = 1
                                ElseIf dblVlrItem >= 31 And dblVlrItem <= 50 Then
                                    colIndex = 2
                                ElseIf dblVlrItem >= 51 And dblVlrItem <= 100 Then
                                    colIndex = 3
                                ElseIf dblVlrItem >= 101 And dblVlrItem <= 220 Then
                                    colIndex = 4
                                ElseIf dblVlrItem > 220 Then
                                    colIndex = 5
                                End If

                                '----------------------------------------
                                '*** Somátoria da Qtd Baixa Renda ***
                                '----------------------------------------
                                .set_TextMatrix(rowIndex, colIndex, IIf(IsNumeric(.get_TextMatrix(rowIndex, colIndex)), .get_TextMatrix(rowIndex, colIndex), 0) + 1)

                                '-----------------------------------------------
                                '*** Aqui é feita a somatória do Valor da Baixa Renda ***
                                '-----------------------------------------------
                                .set_TextMatrix(rowIndex + 5, colIndex, IIf(IsNumeric(.get_TextMatrix(rowIndex + 5, colIndex)), .get_TextMatrix(rowIndex + 5, colIndex), 0) + dblVlrItem)

                                '------------------------------------
                                '*** Somátoria do Valor da Residencial ***
                                '-----------------------------------
                                .set_TextMatrix(rowIndex + 10, colIndex, IIf(IsNumeric(.get_TextMatrix(rowIndex + 10, colIndex)), .get_TextMatrix(rowIndex + 10, colIndex), 0) + dblAlqIcmsBxaRnd)

                                '-----------------------------------------------
                                '*** Somátoria do Valor do Desconto da Baixa Renda ***
                                '-----------------------------------------------
                                .set_TextMatrix(rowIndex + 10, colIndex + 5, IIf(IsNumeric(.get_TextMatrix(rowIndex + 10, colIndex + 5)), .get_TextMatrix(rowIndex + 10, colIndex + 5), 0) + (dblAlqIcmsResid - dblAlqIcmsBxaRnd))

                            End With

                        End If
                    Else
                        ' Bills of every other class go to the residential grid with key, month,
                        ' item value and low-income value, whatever their flgmedfat.
                        With mfgResidencial
                            .Rows = .Rows + 1
                            .set_TextMatrix(.Rows - 1, 0, strZona & strLivro & strConta)
                            .set_TextMatrix(.Rows - 1, 1, strMesano)
                            .set_TextMatrix(.Rows - 1, 2, VB6.Format(dblVlrItem, "#,##0.00"))       'Valor Item 45
                            .set_TextMatrix(.Rows - 1, 3, VB6.Format(dblAlqIcmsBxaRnd, "#,##0.00"))       'Valor de Baixa Renda

                        End With

                        ' Bills flagged S are left out here too, which is the same condition under
                        ' which the band arrays were increased above.
                        If strFlgMedFat <> "S" Then
                            ' Row 2 is not increased in place. The band's cells in rows 2, 7 and
                            ' 12 are overwritten with the running arrays, which already include
                            ' this bill. Only the current bill's band is rewritten.
                            With mfgTotal

                                '----------------------------------------------
                                '*** Mapeamento dos TextMatrix ***
                                '----------------------------------------------

                                '*** COLUNAS ***
                                ' 0 - Totais de Faixas de Consumo
                                ' 1 - Faixa 1 (Consumo de 0 até 30)
                                ' 2 - Faixa 2 (Consumo de 31 até 50)
                                ' 3 - Faixa 3 (Consumo de 51 até 100)
                                ' 4 - Faixa 4 (Consumo de 101 até 220)
                                ' 5 - Faixa 5 (Consumo acima de 220)

                                rowIndex = 2

                                ' Example: a value of 250 is above 220 and selects column 5, so
                                ' rows 2, 7 and 12 of column 5 receive dblTotalA(5), dblTotalV(5)
                                ' and dblTotalVRd(5).
                                If dblVlrItem <= 30 Then
                                    colIndex = 1
                                ElseIf dblVlrItem >= 31 And dblVlrItem <= 50 Then
                                    colIndex = 2
                                ElseIf dblVlrItem >= 51 And dblVlrItem <= 100 Then
                                    colIndex = 3
                                ElseIf dblVlrItem >= 101 And dblVlrItem <= 220 Then
                                    colIndex = 4
                                ElseIf dblVlrItem > 220 Then
                                    colIndex = 5
                                End If

                                '----------------------------------------
                                '*** Somátoria da Qtd Normal        ***
                                '----------------------------------------
                                .set_TextMatrix(rowIndex, colIndex, dblTotalA(colIndex))

                                '-----------------------------------------------
                                '*** Aqui é feita a somatória do Valor Normal    ***
                                '-----------------------------------------------
                                .set_TextMatrix(rowIndex + 5, colIndex, dblTotalV(colIndex))

                                '------------------------------------
                                '*** Somátoria do Valor da Baixa Renda ***
                                '-----------------------------------
                                .set_TextMatrix(rowIndex + 10, colIndex, dblTotalVRd(colIndex))
                            End With
                        End If
                    End If

                    ' The bar moves one step for every bill, whichever branch handled it.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next

            End If

            ' Redraw is turned on once after the loop, so each grid repaints a single time with
            ' all its new rows.
            mfgDados.Redraw = True
            mfgResidencial.Redraw = True
            mfgTotal.Redraw = True

        Catch eError As Exception
            ' Redraw is restored here as well, so a failure part-way does not leave the grids
            ' frozen.
            mfgDados.Redraw = True
            mfgResidencial.Redraw = True
            mfgTotal.Redraw = True
            ' Inside a Catch block the Visual Basic Err object holds the caught exception, so
            ' Err.Description shows its message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGrade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
