' Builds the item lines and totals of a standalone invoice on this form. The verificar and Cobrar
' routines query open or overdue invoices, fines, fees and agreements for a zone/book/account and
' append one row per charge to the GradeItensTarifab grid (code, value, description). Most Cobrar
' routines also add to idblTotalNota. MontarItensNF then reads the grid, turns it into a
' "code?value$description;" string, settles the gross and net totals, builds the hash and barcode,
' and writes the invoice transition record. Grid rows must therefore be in place before
' MontarItensNF runs, because rows added later are never serialized.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form


#Region "Exclusão de itens já gravados"

#Region "ItensNotaFatura"

    'Update 19-03-2008
    Private Sub MontarItensNF(ByRef aintUnidid As Integer, ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef dataVencimento As Date)
        ' Serializes the grid and writes the finished invoice record; shared state it reads
        ' includes idblTotalNota, valor_retencao, idblNumNf, istrMesAnoFat, idblBaseIcms and
        ' idblValorIcms.
        Dim x As Short
        Dim lstrCpfCnpj As String
        Dim lstrHash As String
        Dim lstrItens As String
        Dim ldblSomaItens As Double = 0
        Dim ldblItem_prt As Double
        Dim lstrNumBarras As String
        Dim lstrDVBarras As String
        Dim lstrCodBarras As String

        Dim entidadeUCFaturamento As New entidadeUCFaturamento
        Dim repositorioUCFaturamento As New repositorioUCFaturamento
        Dim entidadenftransicao As New entidadeNfTransicao
        Dim repositorionftransicao As New repositorioNfTransicao

        Try

            ' Each grid row becomes "code?value;" or "code?value$description;", so a row
            ' 0302990316 / 15,20 / "123 03/2024" yields "0302990316?15,20$123 03/2024;" unless the
            ' replace below matches.
            lstrItens = ""

            'atualiza Itens
            For x = 0 To GradeItensTarifab.Rows - 1
                lstrItens = lstrItens & GradeItensTarifab.get_TextMatrix(x, 0) & "?"
                lstrItens = lstrItens & Replace(GradeItensTarifab.get_TextMatrix(x, 1), ",'", ".")
                If Len(Trim(GradeItensTarifab.get_TextMatrix(x, 2))) > 0 Then
                    lstrItens = lstrItens & "$" & GradeItensTarifab.get_TextMatrix(x, 2) & ";"
                Else
                    lstrItens = lstrItens & ";"
                End If
                ' The summed value uses a dot decimal separator before Val, so "15,20" is read as
                ' 15.2 rather than stopping at the comma; RefazTotal receives the item code with
                ' that value.
                ldblItem_prt = Val(Replace(GradeItensTarifab.get_TextMatrix(x, 1), ",", "."))
                ldblSomaItens = ldblSomaItens + RefazTotal(GradeItensTarifab.get_TextMatrix(x, 0), ldblItem_prt)
            Next

            ' A negative sum, for example when credits exceed charges, is clamped to zero before
            ' it can become the invoice total.
            If ldblSomaItens < 0 Then ldblSomaItens = 0

            ' With agrupar.icms set to S, the total accumulated by the Cobrar routines is kept and
            ' the grid sum is discarded; otherwise the grid sum replaces it.
            If GetConfig("agrupar.icms") = "S" Then
                idblTotalNota = idblTotalNota
            Else
                idblTotalNota = ldblSomaItens
            End If


            'Arredondar total nota
            If GetConfig("arredondar.total.nf") = "S" And idblTotalNota > 0 Then
                SetLixo("Inicio do Arredondamento do Valor Total as " & TimeOfDay)

                ' Rounding only runs for a positive total, so a zero invoice is never rounded.
                arredondamento(idblTotalNota, aintUnidid)


                SetLixo("Fim do Arredondamento do Valor Total as " & TimeOfDay)

                ' The loop above has already finished, so a row carrying code 0302990041 at the
                ' end of the grid after rounding is appended here separately.
                If GradeItensTarifab.get_TextMatrix(GradeItensTarifab.Rows - 1, 0) = "0302990041" Then
                    lstrItens = lstrItens & GradeItensTarifab.get_TextMatrix(GradeItensTarifab.Rows - 1, 0) & "?"
                    lstrItens = lstrItens & Replace(GradeItensTarifab.get_TextMatrix(GradeItensTarifab.Rows - 1, 1), ",'", ".")
                    If Len(Trim(GradeItensTarifab.get_TextMatrix(GradeItensTarifab.Rows - 1, 2))) > 0 Then
                        lstrItens = lstrItens & "$" & GradeItensTarifab.get_TextMatrix(GradeItensTarifab.Rows - 1, 2) & ";"
                    Else
                        lstrItens = lstrItens & ";"
                    End If
                End If

            End If

            ' The net (liquid) total is the gross total less any retention, e.g. 100.00 gross with
            ' 4.65 retained gives 95.35.
            If valor_retencao <> 0 Then
                idblTotalLiquid = idblTotalNota - valor_retencao
            Else
                idblTotalLiquid = idblTotalNota
            End If


            entidadeUCFaturamento.UNID_ID = aintUnidid
            ' The last CPF/CNPJ returned for the unit wins; a DBNull value becomes "0", and an
            ' empty result leaves lstrCpfCnpj unset before it enters the hash.
            Dim dtbuc As Object = repositorioUCFaturamento.Select_9(entidadeUCFaturamento)

            If dtbuc.Count > 0 Then
                For Each dt As entidadeUCFaturamento In dtbuc
                    lstrCpfCnpj = IIf(IsDBNull(dt.CPF_CNPJ), "0", dt.CPF_CNPJ)
                Next
            End If


            'História da NF-3
            lstrHash = PreparaCampo(lstrCpfCnpj, 0, 14, 0)
            ' The hash is a fixed-width concatenation: 14 characters of CPF/CNPJ, then 9 of
            ' invoice number, then 12 each of total, ICMS base and ICMS value, all padded with
            ' "0".
            lstrHash = lstrHash & PreparaCampo(Str(idblNumNf), 0, 9, "0") 'Número Fatura nota

            ' Amounts enter the hash as whole cents: 1234.5 rounds to 1234.50, its formatted text
            ' loses both "," and ".", and 123450 remains whatever the culture's separators are.
            lstrHash = lstrHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(idblTotalNota, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")
            lstrHash = lstrHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(idblBaseIcms, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")
            lstrHash = lstrHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(idblValorIcms, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")


            'Formatar  ...COB

            MontaCodBarras(idblNumNf, istrMesAnoFat, idblTotalLiquid, astrZona, astrLivro, astrConta, lstrNumBarras, lstrDVBarras, dataVencimento,
                        lstrCodBarras, "")

            entidadeUCFaturamento.HISTORICO = lstrHash
            ' If a stored history matches the computed hash, the last matching HISTORICO replaces
            ' it; otherwise the computed text is used as is.
            dtbuc = repositorioUCFaturamento.Select_10(entidadeUCFaturamento)

            If dtbuc.Count > 0 Then
                For Each dt As entidadeUCFaturamento In dtbuc
                    lstrHash = dt.HISTORICO
                Next
            End If

            'Inscreve os Itens
            entidadenftransicao.ITENSSERV = lstrItens
            entidadenftransicao.VALORTOT = idblTotalNota
            entidadenftransicao.VALORLIQ = idblTotalLiquid
            ' FLGST takes the two-character quoted form '' used by the other filters in this file,
            ' such as 'N', 'S' and 'P'.
            entidadenftransicao.FLGST = "''"
            entidadenftransicao.DIAS = ""
            entidadenftransicao.DATAPAG = Nothing
            entidadenftransicao.CODBARRA = lstrNumBarras
            entidadenftransicao.DVCODBARRA = lstrDVBarras
            ' The hash is stored upper-cased, together with the barcode number and check digit
            ' that MontaCodBarras was given to fill.
            entidadenftransicao.CODHASH = UCase(lstrHash)
            entidadenftransicao.NUMNF = idblNumNf
            entidadenftransicao.MESANO = istrMesAnoFat

            ' The record is written only after all totals, hash and barcode fields are set; any
            ' failure up to this point is re-thrown unchanged to the caller.
            lUpdate_1(entidadenftransicao)

            SetLixo("Atualizado os Itens as " & TimeOfDay)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Adds one grid row with code 0302990316 for each open invoice of the account and unit, valued
    ''' at its VALORTOT and described as "number month/year". It does not touch idblTotalNota, so
    ''' the amount reaches the total only through MontarItensNF's grid sum.
    ''' </summary>
    Private Sub verificarFaturaEmAbertas(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef aintUnidb As Integer, ByRef aintConsid As Integer)
        Dim dr
        Dim entidadeNf As New entidadeNf
        Dim repositorioNf As New repositorioNf

        Try

            entidadeNf.ZONA = astrZona
            entidadeNf.LIVRO = astrLivro
            entidadeNf.CONTA = astrConta
            entidadeNf.CONS_ID = aintConsid
            entidadeNf.UNID_ID = aintUnidb
            entidadeNf.FLGST = "''"

            dr = repositorioNf.Select_11(entidadeNf)

            ' The result is late-bound, so Count and the For Each cast to entidadeNf are resolved
            ' at run time. Any exception is discarded, leaving whatever rows were added before it.
            If dr.Count > 0 Then
                For Each dt As entidadeNf In dr
                    GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302990316")
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, CType(dt.VALORTOT, String))
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, CType(dt.NUMNF, String) & " " & dt.MESANO)
                Next
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Works like verificarFaturaEmAbertas but filters with the billing picker's date as DATAVENC
    ''' and uses Select_12 instead. It also appends code 0302990316 rows without changing
    ''' idblTotalNota.
    ''' </summary>
    Private Sub verificarFaturasVencidas(ByRef astrZona As String, ByRef astrLivro As String,
                          ByRef astrConta As String, ByRef aintUnidb As Integer, ByRef aintConsid As Integer)
        Dim dr
        Dim entidadeNf As New entidadeNf
        Dim repositorioNf As New repositorioNf

        Try
            entidadeNf.ZONA = astrZona
            entidadeNf.LIVRO = astrLivro
            entidadeNf.CONTA = astrConta
            entidadeNf.CONS_ID = aintConsid
            entidadeNf.UNID_ID = aintUnidb
            entidadeNf.FLGST = "''"
            entidadeNf.DATAVENC = DTPFaturamento.Value

            dr = repositorioNf.Select_12(entidadeNf)

            If dr.Count > 0 Then
                For Each dt As entidadeNf In dr
                    GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "0302990316")
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, CType(dt.VALORTOT, String))
                    ' The invoice number is zero-padded to nine digits, e.g. 1234 becomes
                    ' "000001234", followed by month/year and due date.
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, VB6.Format(dt.NUMNF, "000000000") & " " & dt.MESANO & " " & dt.DATAVENC)
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Computes fines, interest and monetary correction for the month before billing and adds each
    ''' nonzero uncharged amount to the grid and to idblTotalNota. It then marks that account's
    ''' entries as charged.
    ''' </summary>
    Private Sub CobrarMultaCtaVencida(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef aintUnidb As Integer, ByRef aintConsid As Integer)
        Dim lstrMesAno As String
        Dim ldatData As Date
        Dim ldatDataAux As Date
        Dim lIntMultaJuros
        Dim ldblValorMulta As Double
        Dim ldblValorJuros As Double
        Dim ldblValorCM As Double
        Dim lstrMesAnoMulta As String
        Dim lintNumNf As Double

        Dim entidadeMultaJuros As New entidadeMultaJuros
        Dim repositorioMultaJuros As New repositorioMultaJuros

        Try
            ' The text "01/m/yyyy" is converted to a Date, which relies on a day-first culture to
            ' mean the first day of the billing month.
            ldatData = "01/" & DTPFaturamento.Value.Month.ToString & "/" & DTPFaturamento.Value.Year.ToString
            ' Going back one OLE day gives the last day of the previous month, e.g. billing on
            ' 15/03/2024 becomes 29/02/2024 and lstrMesAno becomes "02/2024".
            ldatDataAux = DateTime.FromOADate(ldatData.ToOADate - 1)
            lstrMesAno = VB6.Format(ldatDataAux, "mm/yyyy")

            'verificar e calcular se há alguma Multa ou Juros ou CM
            CalculaMultaJuros(astrZona, astrLivro, astrConta, lstrMesAno, Nothing, 0, "")

            entidadeMultaJuros.ZONA = astrZona
            entidadeMultaJuros.LIVRO = astrLivro
            entidadeMultaJuros.CONTA = astrConta
            entidadeMultaJuros.COBRADO = "'N'"

            ' Only entries whose COBRADO is 'N' are read, so entries already marked 'S' by the
            ' update below are not charged twice.
            lIntMultaJuros = repositorioMultaJuros.Select(entidadeMultaJuros)

            If lIntMultaJuros.Count > 0 Then
                For Each vbLink As entidadeMultaJuros In lIntMultaJuros
                    lintNumNf = (IIf(IsDBNull(vbLink.NUMNF) = True, 0, vbLink.NUMNF))
                    ' A DBNull month/year becomes "0" in the row description.
                    lstrMesAnoMulta = (IIf(IsDBNull(vbLink.MESANO) = True, 0, vbLink.MESANO))
                    ldblValorMulta = (IIf(IsDBNull(vbLink.VLRMULTA) = True, 0, vbLink.VLRMULTA))
                    ldblValorJuros = (IIf(IsDBNull(vbLink.VLRJUROS) = True, 0, vbLink.VLRJUROS))
                    ldblValorCM = (IIf(IsDBNull(vbLink.VLRCM) = True, 0, vbLink.VLRCM))

                    ' Fine, interest and correction get separate rows with codes 9080000061,
                    ' 9080000066 and 9080000067; zero amounts add no row.
                    If ldblValorMulta <> 0 Then
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "9080000061")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, CType(ldblValorMulta, String))
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "Fatura " & CType(lintNumNf, String) & " " & lstrMesAnoMulta)
                        idblTotalNota = idblTotalNota + ldblValorMulta
                    End If
                    If ldblValorJuros <> 0 Then
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "9080000066")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, CType(ldblValorJuros, String))
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "Fatura " & CType(lintNumNf, String) & " " & lstrMesAnoMulta)
                        idblTotalNota = idblTotalNota + ldblValorJuros
                    End If
                    If ldblValorCM <> 0 Then
                        GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, "9080000067")
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, CType(ldblValorCM, String))
                        GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, "Fatura " & CType(lintNumNf, String) & " " & lstrMesAnoMulta)
                        idblTotalNota = idblTotalNota + ldblValorCM
                    End If
                Next

                ' The account is marked 'S' only when at least one entry was read; exceptions are
                ' discarded, so a failure partway can leave rows added without the update.
                entidadeMultaJuros.ZONA = astrZona
                entidadeMultaJuros.LIVRO = astrLivro
                entidadeMultaJuros.CONTA = astrConta
                entidadeMultaJuros.COBRADO = "'S'"

                lUpdate(entidadeMultaJuros)

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds each fee of the account valid at the billing date as a grid row and accumulates it into
    ''' idblTotalNota, then marks the account's fees as 'P'.
    ''' </summary>
    Private Sub CobrarTaxasb(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String)
        Dim lstrSituacao As String
        Dim ldblValorTaxa As Double
        Dim lstrReferencia As String
        Dim lIntTarifas

        Dim entidadeTaxas As New entidadeTaxas
        Dim repositorioTaxas As New repositorioTaxas

        'verifica se há alguma taxa a cobrar
        Try

            entidadeTaxas.ZONA = astrZona
            entidadeTaxas.LIVRO = astrLivro
            entidadeTaxas.CONTA = astrConta
            entidadeTaxas.DT_INI = DTPFaturamento.Value

            lIntTarifas = repositorioTaxas.Select_1(entidadeTaxas)

            If lIntTarifas.Count > 0 Then

                For Each vbLink As entidadeTaxas In lIntTarifas

                    lstrReferencia = IIf(IsDBNull(vbLink.REF), "", vbLink.REF)
                    ' A nonblank reference is wrapped as "( ABC )"; a DBNull or blank one leaves
                    ' the description empty.
                    If Len(Trim(lstrReferencia)) > 0 Then
                        lstrReferencia = "( " & lstrReferencia & " )"
                    End If
                    lstrSituacao = IIf(IsDBNull(vbLink.SIT), "N", vbLink.SIT)
                    ldblValorTaxa = IIf(IsDBNull(vbLink.VALOR), 0, vbLink.VALOR)

                    GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, vbLink.CODIGO)
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, CType(ldblValorTaxa, String))
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, lstrReferencia)

                    ' Codes starting with 9070 are credits: the grid shows the positive value, but
                    ' the total is reduced, e.g. 10.00 lowers idblTotalNota by 10.00.
                    If Mid(vbLink.CODIGO, 1, 4) = "9070" Then
                        ldblValorTaxa = ldblValorTaxa * -1
                    End If
                    idblTotalNota = idblTotalNota + ldblValorTaxa

                Next
            End If

            ' The update to 'P' is issued even when no fee was found; exceptions here and above
            ' are discarded.
            entidadeTaxas.SIT = "'P'"
            entidadeTaxas.ZONA = astrZona
            entidadeTaxas.LIVRO = astrLivro
            entidadeTaxas.CONTA = astrConta
            entidadeTaxas.DT_INI = DTPFaturamento.Value

            lUpdate(entidadeTaxas)

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds the account's agreement items valid at the billing date to the grid and to
    ''' idblTotalNota, capping credits at the current total. Unlike the other Cobrar routines,
    ''' failures are re-thrown.
    ''' </summary>
    Private Sub CobrarConvenios(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String)
        Dim lstrSituacao As String
        Dim ldblValorConvenio As Double
        Dim lstrReferencia As String
        Dim ldblValorExcedenteConvenio As Double
        Dim entidadeConvenios As New entidadeConvenios
        Dim repositorioConvenios As New repositorioConvenios
        Dim lintConvenio

        Try
            'atualiza tarifas de convênios
            entidadeConvenios.ZONA = astrZona
            entidadeConvenios.LIVRO = astrLivro
            entidadeConvenios.CONTA = astrConta
            entidadeConvenios.DT_INI = DTPFaturamento.Value

            lintConvenio = repositorioConvenios.Select_1(entidadeConvenios)

            If lintConvenio.Count > 0 Then

                For Each vbLink As entidadeConvenios In lintConvenio
                    lstrReferencia = IIf(IsDBNull(vbLink.REF), "", vbLink.REF)
                    If Len(Trim(lstrReferencia)) > 0 Then
                        lstrReferencia = "( " & lstrReferencia & " )"
                    End If

                    lstrSituacao = IIf(IsDBNull(vbLink.SIT), "N", vbLink.SIT)
                    ldblValorConvenio = IIf(IsDBNull(vbLink.VALOR), 0, vbLink.VALOR)

                    ' A 9070 credit larger than the total accumulated so far is cut to that total.
                    ' The excess is recorded through InsereConvenio, keyed by the last seven
                    ' characters of the next-reading picker's date text. For example, total 50 and
                    ' credit 80 insert 30, show 50 and leave the total at 0.
                    If Mid(vbLink.CONVENIO, 1, 4) = "9070" Then
                        If ldblValorConvenio > idblTotalNota Then
                            ldblValorExcedenteConvenio = ldblValorConvenio - idblTotalNota
                            ldblValorConvenio = idblTotalNota
                            InsereConvenio(ldblValorExcedenteConvenio, astrZona, astrLivro, astrConta, vbLink.CONVENIO, Strings.Right(DTPProxLeit.Value, 7))
                        End If
                    End If

                    GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 0, vbLink.CONVENIO)
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 1, CType(ldblValorConvenio, String))
                    GradeItensTarifab.set_TextMatrix(GradeItensTarifab.Rows - 1, 2, lstrReferencia)

                    ' The sign flip happens after the grid row is written, so the grid shows the
                    ' credit as positive while the total subtracts it.
                    If ldblValorConvenio > 0 And Mid(vbLink.CONVENIO, 1, 4) = "9070" Then
                        ldblValorConvenio = ldblValorConvenio * -1
                    End If

                    idblTotalNota = idblTotalNota + ldblValorConvenio

                    ' Pumps pending window messages between rows so the form stays responsive
                    ' while items are added.
                    Application.DoEvents()
                Next
            End If

            ' All agreements for the account and billing date are marked 'P' whether or not any
            ' row was read.
            entidadeConvenios.SIT = "'P'"
            entidadeConvenios.ZONA = astrZona
            entidadeConvenios.LIVRO = astrLivro
            entidadeConvenios.CONTA = astrConta
            entidadeConvenios.DT_INI = DTPFaturamento.Value

            lUpdate(entidadeConvenios)


        Catch ex As Exception
            ' Re-throwing keeps the original exception and stack trace for the caller.
            Throw
        End Try

    End Sub

End Class
