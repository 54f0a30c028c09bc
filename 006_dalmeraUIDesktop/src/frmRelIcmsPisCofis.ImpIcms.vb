' Builds the rows of an ICMS report table from the rows of the mfgDados grid, one pipe-delimited
' text line at a time. ImpIcms loads the company logo through repositorioEmpresa and adds a first
' row from a header string the caller supplies. It then walks grid rows 1 onward and turns each
' one into one or more report lines, adding each line to dt_Relatorio_1 with three caller-supplied
' header fields, the gstrEmpresa_ company data and the logo. When the text in grid column 0 or
' column 1 changes, it adds total lines built by ImpTotSubTot and a header line from CabecTipo;
' after the last row it adds closing totals, one of them from impTotSubTributaria. The chkBasePc
' check box decides whether each line has eleven or twelve fields and whether the classification
' text is split across istrClas(1) and istrClas(2).
Imports dalmera.ENTIDADE

Partial Class frmRelIcmsPisCofis
    Inherits Form

    ''' <summary>
    ''' Both parameters are pipe-delimited. lstrCabecalho must split into at least three parts,
    ''' because parts 0 to 2 are copied into every row added. lstrCabecalho_1 must split into at
    ''' least eleven parts, because it becomes the first data row. An empty string leaves the
    ''' matching array unassigned, so the first index into it raises an exception, which the Catch
    ''' turns into a message box. Rows are only appended to dt_Relatorio_1, so rows from an earlier
    ''' call stay in it.
    ''' </summary>
    Private Sub ImpIcms(ByVal lstrCabecalho As String, ByVal lstrCabecalho_1 As String)
        Dim lstrVar As String
        Dim lstrLinha As String
        Dim lstrVariaveis() As String, lstrVariaveis_1() As String
        Dim liQtde As Integer, ldVlrCusto As Double, ldVlrCont As Double
        Dim ldBaseIcms As Double, ldVlrIcms As Double
        Dim ldBaseSubsTrib As Double, ldVlrSubsTrib As Double, ldVlrSubsTribDe As Double, ldVlrFrete As Double, ldPor_IcmsSubsTrib As Double, liCfop As Double
        Dim ldBaseFreteSubsTrib As Double, ldVlrSeguro As Double
        Dim ldVlrOutDesp As Double
        Dim lstrClassificacao As String
        Dim ldAliqSubsTrib As Double, ldAliqIcmsCompl As Double
        ' Three parallel sets of running sums are declared here and below. The liTot/ldTot set
        ' feeds the "T" lines, the set passed in the "S" calls feeds the "S" lines, and
        ' liQtdeTotGeral with the ldGeral/ldGera names passed in the "G" call feeds the grand
        ' total. Every set receives the same per-row amounts.
        Dim liQtdeTotGeral As Integer, ldGeralVlrCusto As Double, ldGeralVlrCont As Double
        Dim ldGeraBaseIcms As Double, ldGeraVlrIcms As Double
        ' ldGeraVlrSubsTrib belongs to the "S" set, while ldGeraBaseSubsTrib belongs to the
        ' grand-total set, so check which call a name is passed to before changing it.
        Dim ldGeraBaseSubsTrib As Double, ldGeraVlrSubsTrib As Double, ldGeraVlrSubsTribDe As Double
        ' ldGeraVlrCont belongs to the "S" set and differs by one letter from ldGeralVlrCont in
        ' the grand-total set. ldGeraVlrOutDesp instead collects column 15 for
        ' impTotSubTributaria.
        Dim ldGeraVlrOutDesp As Double, ldGeraVlrCont As Double
        Dim ldBaseIcmsBM As Double, ldAliqIcmsBM As Double
        Dim liTotQtde As Integer, ldTotVlrCusto As Double, ldTotVlrCont As Double
        Dim ldTotBaseIcms As Double, ldTotVlrIcms As Double
        Dim ldTotVlrSubsTrib As Double, ldTotVlrSubsTribDe As Double
        ' il_Pos holds the position of the first space in the classification text. lstrClasAux
        ' remembers the second part last printed, so that part appears only on alternate rows.
        Dim il_Pos As Short, lstrClasAux As String
        Dim ldBaseIcmsGeralBM As Double, ldGeraVlrIcmsBM As Double, ldGeraBaseIcmsCompl As Double, ldGeraVlrIcmsComplBM As Double
        Dim liGeraQtdeBM As Integer, ldGeraVlrCustoBM As Double, ldGeraVlrSubsTribDeBM As Double
        Dim liCont1 As Integer

        ' Only indices 0 to 2 of this array are used, and they are repeated in the three columns
        ' that follow the twelve data columns of every row.
        Dim lstrCabecFornecidoPelaPropriedade() As String

        Dim lrsEmpresa As entidadeEmpresa
        Dim lobjRepositorio As BLL.Repositorio.repositorioEmpresa
        Dim lobjRetorno As Object
        ' Logo bytes for the last column of every row; the value stays Nothing when the repository
        ' returns no company.
        Dim lstrImagem() As Byte

        lrsEmpresa = New entidadeEmpresa
        lobjRepositorio = New BLL.Repositorio.repositorioEmpresa

        Try
            ' The result is late-bound through Object, so Count and the For Each depend on the
            ' runtime type. If several companies come back, the logo of the last one is used.
            lobjRetorno = lobjRepositorio.Select(lrsEmpresa)
            If lobjRetorno.Count <> 0 Then
                For Each item As entidadeEmpresa In lobjRetorno
                    lstrImagem = item.LOGOTIPO
                Next
            End If

            ' Only a non-empty header is split. Split on "|" keeps empty parts, so "A||C" gives
            ' three parts with an empty middle one.
            Select Case lstrCabecalho
                Case String.Empty
                Case Else
                    lstrCabecFornecidoPelaPropriedade = lstrCabecalho.Split("|")
            End Select

            Select Case lstrCabecalho_1
                Case String.Empty
                Case Else
                    lstrVariaveis_1 = lstrCabecalho_1.Split("|")
            End Select

            ' The same layout rule applies to every row added below. A line with eleven parts
            ' (chkBasePc unchecked) gets a single space as its twelfth data column, and a line
            ' with twelve parts fills all twelve. Parts beyond the twelfth are ignored, and fewer
            ' than eleven parts raise an exception on the missing index. Each row then carries the
            ' three header parts, company name, address, "phone - site" and the logo.
            If lstrVariaveis_1.Length = 11 Then
                dt_Relatorio_1.Rows.Add(lstrVariaveis_1(0), lstrVariaveis_1(1), lstrVariaveis_1(2), lstrVariaveis_1(3), lstrVariaveis_1(4), lstrVariaveis_1(5), lstrVariaveis_1(6), lstrVariaveis_1(7), lstrVariaveis_1(8), lstrVariaveis_1(9), lstrVariaveis_1(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            Else
                dt_Relatorio_1.Rows.Add(lstrVariaveis_1(0), lstrVariaveis_1(1), lstrVariaveis_1(2), lstrVariaveis_1(3), lstrVariaveis_1(4), lstrVariaveis_1(5), lstrVariaveis_1(6), lstrVariaveis_1(7), lstrVariaveis_1(8), lstrVariaveis_1(9), lstrVariaveis_1(10), lstrVariaveis_1(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            End If

            ' lstrClasAux starts empty, so the first row that reaches the alternation check prints
            ' istrClas(2).
            lstrClasAux = ""
            With mfgDados
                '**********************************
                'Impressao dos dados
                '**********************************
                'Grupo (Principal)
                istrGruCla = .TextMatrix(1, 0)
                ' lstrClassificacao holds the column 1 text of the previous row in the current
                ' group. istrGruCla is seeded from row 1 just above, so the first row never
                ' triggers a group break and the report does not open with a total.
                lstrClassificacao = ""
                ' The loop starts at grid row 1, skipping row 0; this is the same row 1 used to
                ' seed istrGruCla.
                For liCont1 = 1 To .Rows - 1
                    ' Every numeric cell is read the same way. An empty cell counts as 0; any
                    ' other text is converted implicitly under the current culture. Text that is
                    ' not a number raises an exception, which ends the report in the Catch.
                    liQtde = IIf(.TextMatrix(liCont1, 5) = "", 0, .TextMatrix(liCont1, 5))
                    ldBaseIcms = IIf(.TextMatrix(liCont1, 8) = "", 0, .TextMatrix(liCont1, 8))
                    ldVlrIcms = IIf(.TextMatrix(liCont1, 9) = "", 0, .TextMatrix(liCont1, 9))
                    ldBaseSubsTrib = IIf(.TextMatrix(liCont1, 10) = "", 0, .TextMatrix(liCont1, 10))
                    ldVlrSubsTrib = IIf(.TextMatrix(liCont1, 11) = "", 0, .TextMatrix(liCont1, 11))
                    ldVlrSubsTribDe = IIf(.TextMatrix(liCont1, 12) = "", 0, .TextMatrix(liCont1, 12))
                    ' Column 13 is read into liCfop, a Double, so it is printed with two decimals
                    ' in field 9 and added to the column 10 amount in the totals.
                    liCfop = IIf(.TextMatrix(liCont1, 13) = "", 0, .TextMatrix(liCont1, 13))
                    ldBaseFreteSubsTrib = IIf(.TextMatrix(liCont1, 6) = "", 0, .TextMatrix(liCont1, 6))
                    ldVlrSeguro = IIf(.TextMatrix(liCont1, 7) = "", 0, .TextMatrix(liCont1, 7))
                    ldVlrFrete = IIf(.TextMatrix(liCont1, 15) = "", 0, .TextMatrix(liCont1, 15))
                    ldVlrOutDesp = IIf(.TextMatrix(liCont1, 16) = "", 0, .TextMatrix(liCont1, 16))
                    ldVlrCont = IIf(.TextMatrix(liCont1, 17) = "", 0, .TextMatrix(liCont1, 17))
                    ' ldVlrCusto is the sum of columns 18 and 21. ldAliqIcmsCompl below adds
                    ' columns 20 and 22 the same way. These sums are what get printed and
                    ' totalled.
                    ldVlrCusto = IIf(.TextMatrix(liCont1, 18) = "", 0, .TextMatrix(liCont1, 18)) + IIf(.TextMatrix(liCont1, 21) = "", 0, .TextMatrix(liCont1, 21))
                    ldPor_IcmsSubsTrib = IIf(.TextMatrix(liCont1, 19) = "", 0, .TextMatrix(liCont1, 19))
                    ldAliqIcmsCompl = IIf(.TextMatrix(liCont1, 20) = "", 0, .TextMatrix(liCont1, 20)) + IIf(.TextMatrix(liCont1, 22) = "", 0, .TextMatrix(liCont1, 22))
                    ldAliqSubsTrib = IIf(.TextMatrix(liCont1, 23) = "", 0, .TextMatrix(liCont1, 23))
                    ldBaseIcmsBM = IIf(.TextMatrix(liCont1, 24) = "", 0, .TextMatrix(liCont1, 24))
                    ldAliqIcmsBM = IIf(.TextMatrix(liCont1, 25) = "", 0, .TextMatrix(liCont1, 25))

                    ' When both column 9 and column 12 are positive, the column 24 amount is
                    ' shared between them in proportion. For column 24 = 100, column 9 = 30 and
                    ' column 12 = 10, ldAliqIcmsBM gets 100 × 10 / 40 = 25 and ldBaseIcmsBM gets
                    ' 100 × 30 / 40 = 75 before Arredondar. Column 25 is discarded in this branch
                    ' and the next. When column 12 is zero, both columns are kept as read. Each
                    ' dividing branch has a positive denominator.
                    If ldVlrIcms > 0 And ldVlrSubsTribDe > 0 Then
                        ' ldAliqIcmsBM must be computed first because the next line overwrites
                        ' ldBaseIcmsBM. Swapping the two lines would take the share from 75
                        ' instead of 100, giving 18.75 instead of 25.
                        ldAliqIcmsBM = Arredondar(ldBaseIcmsBM * (ldVlrSubsTribDe / (ldVlrIcms + ldVlrSubsTribDe)), 2)
                        ldBaseIcmsBM = Arredondar(ldBaseIcmsBM * (ldVlrIcms / (ldVlrIcms + ldVlrSubsTribDe)), 2)
                    ElseIf ldVlrIcms = 0 And ldVlrSubsTribDe > 0 Then
                        ' With no column 9 amount, the whole column 24 value moves to ldAliqIcmsBM
                        ' and ldBaseIcmsBM becomes 0. The amount is then printed only on the
                        ' substitution-side line, and it still counts once in the sums at the end
                        ' of the loop.
                        ldAliqIcmsBM = ldBaseIcmsBM
                        ldBaseIcmsBM = 0
                    End If

                    ' A change in column 0 is a group break. The "T" and "S" lines for the
                    ' finished group are added first, then the new group's header line from
                    ' CabecTipo, so the totals close the previous group before the next one opens.
                    If istrGruCla <> .TextMatrix(liCont1, 0) Then
                        ' ImpTotSubTot receives the quantity, then these sums in order: columns
                        ' 9+12, columns 10+13, column 6, column 7, columns 18+21+19+20+22, and the
                        ' two column 24 shares. The line type letter comes last. The "S" and "G"
                        ' calls pass their own sets in the same order.
                        lstrLinha = ImpTotSubTot(liTotQtde, ldTotVlrCusto, ldTotVlrCont, ldTotBaseIcms, ldTotVlrIcms, ldTotVlrSubsTrib, ldTotVlrSubsTribDe, "T")
                        ' The array is replaced only when the builder returns text. On an empty
                        ' string, the array from the previous line is added again.
                        If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")

                        If lstrVariaveis.Length = 11 Then
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        Else
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        End If

                        lstrLinha = ImpTotSubTot(liGeraQtdeBM, ldGeraVlrCustoBM, ldGeraVlrCont, ldBaseIcmsGeralBM, ldGeraVlrIcmsBM, ldGeraVlrSubsTrib, ldGeraVlrSubsTribDeBM, "S")
                        If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                        If lstrVariaveis.Length = 11 Then
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        Else
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        End If

                        ' istrGruCla now holds the new group's column 0 text, which later rows are
                        ' compared with.
                        istrGruCla = .TextMatrix(liCont1, 0)
                        'Nova Pagina
                        lstrLinha = CabecTipo()
                        If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                        If lstrVariaveis.Length = 11 Then
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        Else
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        End If

                        ' Clearing lstrClassificacao makes the first row of the new group print
                        ' istrClas(1). It also skips the classification subtotal below, which
                        ' needs a non-empty previous value.
                        lstrClassificacao = ""
                    End If
                    ' lstrVar collects the current report line. The blocks below append to it, add
                    ' it to the table when a further line is needed, and start a fresh one.
                    lstrVar = ""
                    ' With chkBasePc checked, the column 1 classification is split at its first
                    ' space into istrClas(1) and istrClas(2), so it can be printed over two rows.
                    ' When unchecked, the whole text stays in istrClas(1).
                    If chkBasePc.CheckState = 1 Then
                        il_Pos = InStr(1, .TextMatrix(liCont1, 1), " ")
                        If il_Pos > 0 Then
                            ' Left keeps the space at il_Pos and Trim then removes it, so "ABC DEF
                            ' GHI" gives "ABC" and "DEF GHI".
                            istrClas(1) = Trim(Strings.Left(.TextMatrix(liCont1, 1), il_Pos))
                            istrClas(2) = Trim(Mid(.TextMatrix(liCont1, 1), il_Pos + 1))
                            ' Four fixed texts get their own split instead of the first-space
                            ' split. For example, "PODER PÚBLICO MUNICIPAL" prints as "P.PÚBLICO"
                            ' then "MUNICIPAL", not "PODER" then "PÚBLICO MUNICIPAL". The match is
                            ' exact, including case and accents.
                            Select Case .TextMatrix(liCont1, 1)
                                Case "PODER PÚBLICO MUNICIPAL"
                                    istrClas(1) = "P.PÚBLICO"
                                    istrClas(2) = "MUNICIPAL"
                                Case "PODER PÚBLICO ESTADUAL"
                                    istrClas(1) = "P.PÚBLICO"
                                    istrClas(2) = "ESTADUAL"
                                Case "PODER PÚBLICO FEDERAL"
                                    istrClas(1) = "P.PÚBLICO"
                                    istrClas(2) = "FEDERAL"
                                Case "DEMANDA CONTRATADA (COOPER)"
                                    istrClas(1) = "DEM.CONT."
                                    istrClas(2) = "(COOPER)"
                            End Select
                        Else
                            ' A single-word text has nothing for a second row. lstrClasAux is
                            ' cleared so the next split classification starts by printing its
                            ' second part.
                            istrClas(1) = .TextMatrix(liCont1, 1)
                            istrClas(2) = ""
                            lstrClasAux = ""
                        End If
                    Else
                        istrClas(1) = .TextMatrix(liCont1, 1)
                        istrClas(2) = ""
                        lstrClasAux = ""
                    End If

                    ' A new column 1 value within the group starts a new classification. The
                    ' previous classification gets a "T" subtotal unless characters 4 and 5 of
                    ' column 14 on the new row are "11". The new line opens with istrClas(1).
                    If lstrClassificacao <> .TextMatrix(liCont1, 1) Then
                        If lstrClassificacao <> "" Then
                            If Mid(.TextMatrix(liCont1, 14), 4, 2) <> "11" Then
                                lstrLinha = ImpTotSubTot(liTotQtde, ldTotVlrCusto, ldTotVlrCont, ldTotBaseIcms, ldTotVlrIcms, ldTotVlrSubsTrib, ldTotVlrSubsTribDe, "T")
                                If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                                If lstrVariaveis.Length = 11 Then
                                    dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                                Else
                                    dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                                End If
                            End If
                        End If
                        lstrVar = ""
                        ' istrClas(1) fills the first field only on the first row of a
                        ' classification; later rows show istrClas(2) or nothing.
                        lstrVar = lstrVar & Trim(istrClas(1)) & "|"
                        lstrClassificacao = .TextMatrix(liCont1, 1)
                    Else
                        ' On later rows of the same classification, the second part alternates
                        ' with a blank, because a match prints a blank and clears lstrClasAux.
                        ' Starting from an empty lstrClasAux, rows 2 to 5 show "DEF GHI", blank,
                        ' "DEF GHI", blank. An empty istrClas(2) matches an empty lstrClasAux, so
                        ' nothing is printed.
                        If istrClas(2) <> lstrClasAux Then
                            lstrVar = lstrVar & istrClas(2) & "|"
                            lstrClasAux = istrClas(2)
                        Else
                            lstrVar = lstrVar & "|"
                            lstrClasAux = ""
                        End If
                    End If
                    ' Fields 2 to 4 copy grid columns 2 to 4 as text, and field 5 is the quantity
                    ' with no decimals. Every line built from a grid row therefore has five fields
                    ' before the amounts.
                    lstrVar = lstrVar & .TextMatrix(liCont1, 2) & "|"
                    lstrVar = lstrVar & .TextMatrix(liCont1, 3) & "|"
                    lstrVar = lstrVar & .TextMatrix(liCont1, 4) & "|"
                    lstrVar = lstrVar & FormatNumber(liQtde, 0) & "|"
                    ' A row with a column 8 amount gets an ICMS line. Fields 6 to 9 are columns
                    ' 18+21, 8, 9 and 10, and field 10 is "-". The chkBasePc tail then adds either
                    ' a single "-" (eleven fields) or "-" plus the ldBaseIcmsBM share (twelve
                    ' fields). The last value has no trailing pipe, so Split yields exactly that
                    ' count.
                    If ldBaseIcms > 0 Then
                        lstrVar = lstrVar & FormatNumber(ldVlrCusto, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldBaseIcms, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldVlrIcms, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldBaseSubsTrib, 2) & "|"
                        lstrVar = lstrVar & "-|"
                        If chkBasePc.CheckState = 1 Then
                            lstrVar = lstrVar & "-|"
                            lstrVar = lstrVar & FormatNumber(ldBaseIcmsBM, 2) & ""
                        Else
                            lstrVar = lstrVar & "-"
                        End If
                    Else
                        ' Without a column 8 amount but with a positive column 11, the same
                        ' positions take columns 19, 11, 12 and 13, and the twelfth field shows
                        ' ldAliqIcmsBM. When both amounts are zero, nothing is appended here and
                        ' the column 6 and column 7 blocks below complete the line.
                        If ldVlrSubsTrib > 0 Then
                            lstrVar = lstrVar & FormatNumber(ldPor_IcmsSubsTrib, 2) & "|"
                            lstrVar = lstrVar & FormatNumber(ldVlrSubsTrib, 2) & "|"
                            lstrVar = lstrVar & FormatNumber(ldVlrSubsTribDe, 2) & "|"
                            lstrVar = lstrVar & FormatNumber(liCfop, 2) & "|"
                            lstrVar = lstrVar & "-|"
                            If chkBasePc.CheckState = 1 Then
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & FormatNumber(ldAliqIcmsBM, 2) & ""
                            Else
                                lstrVar = lstrVar & "-"
                            End If
                        End If
                    End If
                    ' A row with both amounts yields two lines. The ICMS line built above is added
                    ' now, and lstrVar is rebuilt as a second line carrying the substitution
                    ' values.
                    If ldVlrSubsTrib > 0 And ldBaseIcms > 0 Then
                        lstrLinha = lstrVar
                        If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                        If lstrVariaveis.Length = 11 Then
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        Else
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        End If

                        ' Both branches of the check below add the same single pipe. The
                        ' continuation line therefore always starts with five empty fields, which
                        ' keeps columns 19, 11, 12 and 13 in positions 6 to 9.
                        lstrVar = ""
                        If chkBasePc.CheckState = 1 Then
                            lstrVar = lstrVar & "|"
                        Else
                            lstrVar = lstrVar & "|"
                        End If
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & FormatNumber(ldPor_IcmsSubsTrib, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldVlrSubsTrib, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldVlrSubsTribDe, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(liCfop, 2) & "|"
                        lstrVar = lstrVar & "-|"
                        If chkBasePc.CheckState = 1 Then
                            lstrVar = lstrVar & "-|"
                            ' The twelfth field shows "-" instead of ldAliqIcmsBM when that value
                            ' equals the column 13 amount already printed in field 9.
                            If ldAliqIcmsBM <> liCfop Then
                                lstrVar = lstrVar & FormatNumber(ldAliqIcmsBM, 2) & ""
                            Else
                                lstrVar = lstrVar & "-"
                            End If
                        Else
                            lstrVar = lstrVar & "-"
                        End If
                    End If
                    ' This block handles a nonzero column 6. For rows whose column 14 starts with
                    ' "01", the line built so far is added, and a row with an ICMS or substitution
                    ' amount gets a separate "ISE." line for the column 6 amount. For other rows,
                    ' "-", "ISE.", "-", "-" and the amount are appended to the current line
                    ' instead.
                    If ldBaseFreteSubsTrib <> 0 Then
                        If Strings.Left(.TextMatrix(liCont1, 14), 2) = "01" Then
                            lstrLinha = lstrVar
                            If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                            If lstrVariaveis.Length = 11 Then
                                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                            Else
                                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                            End If
                            If ldVlrSubsTrib > 0 Or ldBaseIcms > 0 Then
                                ' The separate column 6 line has five empty fields, then "-",
                                ' "ISE.", "-", "-", the column 6 amount in field 10, and a
                                ' chkBasePc tail of "-" values.
                                lstrVar = ""
                                lstrVar = lstrVar & "|"
                                lstrVar = lstrVar & "|"
                                lstrVar = lstrVar & "|"
                                lstrVar = lstrVar & "|"
                                lstrVar = lstrVar & "|"
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & "ISE.|"
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & IIf(ldBaseFreteSubsTrib <> 0, FormatNumber(ldBaseFreteSubsTrib, 2), "-") & "|"
                                If chkBasePc.CheckState = 1 Then
                                    lstrVar = lstrVar & "-|"
                                    lstrVar = lstrVar & "-"
                                Else
                                    lstrVar = lstrVar & "-"
                                End If
                            Else
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & "ISE.|"
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & IIf(ldBaseFreteSubsTrib <> 0, FormatNumber(ldBaseFreteSubsTrib, 2), "-") & "|"
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & "-"
                            End If
                        Else
                            ' Column 14 does not start with "01" here, so the IIf below always
                            ' yields "ISE.".
                            lstrVar = lstrVar & "-|"
                            lstrVar = lstrVar & IIf(Strings.Left(.TextMatrix(liCont1, 14), 2) <> "01", "ISE.", "-") & "|"
                            lstrVar = lstrVar & "-|"
                            lstrVar = lstrVar & "-|"
                            lstrVar = lstrVar & IIf(ldBaseFreteSubsTrib <> 0, FormatNumber(ldBaseFreteSubsTrib, 2), "-") & "|"
                        End If
                    Else
                        ' This case has column 6 at zero and neither column 8 nor column 11
                        ' positive, so fields 6 to 10 are filled here. Field 6 shows the columns
                        ' 20+22 sum only when column 7 is nonzero.
                        If ldVlrSubsTrib = 0 And ldBaseIcms = 0 Then
                            lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldAliqIcmsCompl, 2), "-") & "|"
                            ' A column 14 value that does not start with "01" gives the marker
                            ' "ISE.". A value starting with "01" gives "DIF." when column 7 is
                            ' nonzero and "-" otherwise.
                            lstrVar = lstrVar & IIf(Strings.Left(.TextMatrix(liCont1, 14), 2) <> "01", "ISE.", IIf(ldVlrSeguro <> 0, "DIF.", "-")) & "|"
                            lstrVar = lstrVar & "-|"
                            lstrVar = lstrVar & "-|"
                            lstrVar = lstrVar & "-|"
                        End If
                    End If
                    ' A nonzero column 7 adds its amount as field 11, plus a twelfth field when
                    ' chkBasePc is checked. Only an "01" row with column 6 at zero and an ICMS or
                    ' substitution amount puts it on a separate "DIF." line; every other case
                    ' appends it to the current line.
                    If ldVlrSeguro <> 0 Then
                        If Strings.Left(.TextMatrix(liCont1, 14), 2) = "01" Then
                            If ldBaseFreteSubsTrib = 0 Then
                                ' The ICMS or substitution line is complete at this point, so it
                                ' is added first. Column 7 then gets its own line: five empty
                                ' fields, the columns 20+22 sum, "DIF." and three "-" before the
                                ' amount.
                                If ldVlrSubsTrib > 0 Or ldBaseIcms > 0 Then
                                    lstrLinha = lstrVar
                                    If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                                    If lstrVariaveis.Length = 11 Then
                                        dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                                    Else
                                        dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                                    End If
                                    lstrVar = ""
                                    lstrVar = lstrVar & "|"
                                    lstrVar = lstrVar & "|"
                                    lstrVar = lstrVar & "|"
                                    lstrVar = lstrVar & "|"
                                    lstrVar = lstrVar & "|"
                                    lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldAliqIcmsCompl, 2), "-") & "|"
                                    lstrVar = lstrVar & "DIF.|"
                                    lstrVar = lstrVar & "-|"
                                    lstrVar = lstrVar & "-|"
                                    lstrVar = lstrVar & "-|"
                                    If chkBasePc.CheckState = 1 Then
                                        lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & "|"
                                        lstrVar = lstrVar & "-"
                                    Else
                                        lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & ""
                                    End If
                                Else
                                    ' This row had no ICMS or substitution amount, so the current
                                    ' line is the one whose fields 6 to 10 were filled above. When
                                    ' checked, its twelfth field carries ldBaseIcmsBM.
                                    If chkBasePc.CheckState = 1 Then
                                        lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & "|"
                                        lstrVar = lstrVar & FormatNumber(ldBaseIcmsBM, 2) & ""
                                    Else
                                        lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & ""
                                    End If
                                End If
                            Else
                                If chkBasePc.CheckState = 1 Then
                                    lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & "|"
                                    lstrVar = lstrVar & "-"
                                Else
                                    lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & ""
                                End If
                            End If
                        Else
                            If chkBasePc.CheckState = 1 Then
                                lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & "|"
                                lstrVar = lstrVar & "-"
                            Else
                                lstrVar = lstrVar & IIf(ldVlrSeguro <> 0, FormatNumber(ldVlrSeguro, 2), "-") & ""
                            End If
                        End If
                    Else
                        ' With column 7 at zero, only the line completed by the zero-amount block
                        ' above still needs fields 11 and 12. Lines with ICMS or substitution
                        ' amounts already end with their tail.
                        If ldVlrSubsTrib = 0 And ldBaseIcms = 0 Then
                            If chkBasePc.CheckState = 1 Then
                                lstrVar = lstrVar & "-|"
                                lstrVar = lstrVar & "-"
                            Else
                                lstrVar = lstrVar & "-"
                            End If
                        End If
                    End If
                    ' A positive column 15 adds the current line and starts a separate
                    ' substitution line. It holds a label, four empty fields, columns 23, 15, 16
                    ' and 17 in positions 6 to 9, "-", and the chkBasePc tail.
                    If ldVlrFrete > 0 Then
                        lstrLinha = lstrVar
                        If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                        If lstrVariaveis.Length = 11 Then
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        Else
                            dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                        End If
                        lstrVar = ""
                        ' The short label is used with the twelve-field layout and the long one
                        ' with the eleven-field layout; either way it fills the first field.
                        If chkBasePc.CheckState = 1 Then
                            lstrVar = lstrVar & "SUBS.TRIB." & "|"
                        Else
                            lstrVar = lstrVar & "SUBSTITUIÇÃO TRIBUTÁRIA" & "|"
                        End If
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & "|"
                        lstrVar = lstrVar & FormatNumber(ldAliqSubsTrib, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldVlrFrete, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldVlrOutDesp, 2) & "|"
                        lstrVar = lstrVar & FormatNumber(ldVlrCont, 2) & "|"
                        lstrVar = lstrVar & "-|"
                        If chkBasePc.CheckState = 1 Then
                            lstrVar = lstrVar & "-|"
                            lstrVar = lstrVar & "-"
                        Else
                            lstrVar = lstrVar & "-"
                        End If
                        ' Columns 15, 16 and 17 are summed only for rows with a positive column
                        ' 15. There is one running sum each for the whole report, never reset at a
                        ' group break, and impTotSubTributaria receives them after the loop.
                        ldGeraVlrOutDesp = ldGeraVlrOutDesp + ldVlrFrete
                        ldGeraBaseIcmsCompl = ldGeraBaseIcmsCompl + ldVlrOutDesp
                        ldGeraVlrIcmsComplBM = ldGeraVlrIcmsComplBM + ldVlrCont
                    End If
                    ' Whatever line is left in lstrVar is always added, so each grid row produces
                    ' at least one report line.
                    lstrLinha = lstrVar
                    If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
                    If lstrVariaveis.Length = 11 Then
                        dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                    Else
                        dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
                    End If

                    ' The quantity enters the three quantity sums only when column 14 starts with
                    ' "01" or "04". The amounts below are summed for every row.
                    If Strings.Left(.TextMatrix(liCont1, 14), 2) = "01" Or Strings.Left(.TextMatrix(liCont1, 14), 2) = "04" Then
                        liTotQtde = liTotQtde + liQtde
                        liGeraQtdeBM = liGeraQtdeBM + liQtde
                        liQtdeTotGeral = liQtdeTotGeral + liQtde
                    End If
                    ' Each set receives columns 10+13, columns 9+12, the 18+21, 19 and 20+22
                    ' amounts as one sum, column 6, column 7, and the two column 24 shares. The
                    ' three blocks add identical amounts and differ only in where their sums are
                    ' printed.
                    ldTotVlrCont = ldTotVlrCont + (ldBaseSubsTrib + liCfop)
                    ldTotVlrCusto = ldTotVlrCusto + (ldVlrIcms + ldVlrSubsTribDe)
                    ldTotVlrSubsTrib = ldTotVlrSubsTrib + ldVlrCusto + ldPor_IcmsSubsTrib + ldAliqIcmsCompl
                    ldTotBaseIcms = ldTotBaseIcms + ldBaseFreteSubsTrib
                    ldTotVlrIcms = ldTotVlrIcms + ldVlrSeguro
                    ' After the split at the top of the loop, the two shares add back to column 24
                    ' (up to Arredondar). When column 12 is zero, this sum is column 24 plus
                    ' column 25.
                    ldTotVlrSubsTribDe = ldTotVlrSubsTribDe + (ldBaseIcmsBM + ldAliqIcmsBM)
                    ' These are the "S" set, passed to the "S" calls. ldGeraVlrCont here is not
                    ' ldGeralVlrCont of the grand-total set below.
                    ldGeraVlrCont = ldGeraVlrCont + (ldBaseSubsTrib + liCfop)
                    ldGeraVlrCustoBM = ldGeraVlrCustoBM + (ldVlrIcms + ldVlrSubsTribDe)
                    ldGeraVlrSubsTrib = ldGeraVlrSubsTrib + ldVlrCusto + ldPor_IcmsSubsTrib + ldAliqIcmsCompl
                    ldBaseIcmsGeralBM = ldBaseIcmsGeralBM + ldBaseFreteSubsTrib
                    ldGeraVlrIcmsBM = ldGeraVlrIcmsBM + ldVlrSeguro
                    ldGeraVlrSubsTribDeBM = ldGeraVlrSubsTribDeBM + (ldBaseIcmsBM + ldAliqIcmsBM)
                    ' These are the grand-total set, passed only to the "G" call after the loop.
                    ldGeralVlrCont = ldGeralVlrCont + (ldBaseSubsTrib + liCfop)
                    ldGeralVlrCusto = ldGeralVlrCusto + (ldVlrIcms + ldVlrSubsTribDe)
                    ldGeraBaseSubsTrib = ldGeraBaseSubsTrib + ldVlrCusto + ldPor_IcmsSubsTrib + ldAliqIcmsCompl
                    ldGeraBaseIcms = ldGeraBaseIcms + ldBaseFreteSubsTrib
                    ldGeraVlrIcms = ldGeraVlrIcms + ldVlrSeguro
                    ldGeraVlrSubsTribDe = ldGeraVlrSubsTribDe + (ldBaseIcmsBM + ldAliqIcmsBM)
                Next liCont1
            End With

            ' After the last row, the final group gets its "T" subtotal and then its "S" line. The
            ' impTotSubTributaria line follows, and the grand total "G" comes last.
            lstrLinha = ImpTotSubTot(liTotQtde, ldTotVlrCusto, ldTotVlrCont, ldTotBaseIcms, ldTotVlrIcms, ldTotVlrSubsTrib, ldTotVlrSubsTribDe, "T")
            If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
            If lstrVariaveis.Length = 11 Then
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            Else
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            End If

            lstrLinha = ImpTotSubTot(liGeraQtdeBM, ldGeraVlrCustoBM, ldGeraVlrCont, ldBaseIcmsGeralBM, ldGeraVlrIcmsBM, ldGeraVlrSubsTrib, ldGeraVlrSubsTribDeBM, "S")
            If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
            If lstrVariaveis.Length = 11 Then
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            Else
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            End If

            ' impTotSubTributaria receives the column 15, 16 and 17 sums. It is called even when
            ' no row had a positive column 15, in which case all three are zero.
            lstrLinha = impTotSubTributaria(ldGeraVlrOutDesp, ldGeraBaseIcmsCompl, ldGeraVlrIcmsComplBM)
            If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
            If lstrVariaveis.Length = 11 Then
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            Else
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            End If

            lstrLinha = ImpTotSubTot(liQtdeTotGeral, ldGeralVlrCusto, ldGeralVlrCont, ldGeraBaseIcms, ldGeraVlrIcms, ldGeraBaseSubsTrib, ldGeraVlrSubsTribDe, "G")
            If lstrLinha <> String.Empty Then lstrVariaveis = lstrLinha.Split("|")
            If lstrVariaveis.Length = 11 Then
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), " ", lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            Else
                dt_Relatorio_1.Rows.Add(lstrVariaveis(0), lstrVariaveis(1), lstrVariaveis(2), lstrVariaveis(3), lstrVariaveis(4), lstrVariaveis(5), lstrVariaveis(6), lstrVariaveis(7), lstrVariaveis(8), lstrVariaveis(9), lstrVariaveis(10), lstrVariaveis(11), lstrCabecFornecidoPelaPropriedade(0), lstrCabecFornecidoPelaPropriedade(1), lstrCabecFornecidoPelaPropriedade(2), gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, lstrImagem)
            End If

        Catch ex As Exception
            ' Any exception stops the report here, including a cell that fails to convert or a
            ' header with too few parts. Rows already added stay in dt_Relatorio_1, and the
            ' message shows Err.Description with the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImpIcms" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
