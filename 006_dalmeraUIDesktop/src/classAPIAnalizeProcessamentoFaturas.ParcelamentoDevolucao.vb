' Charges a customer account's parcelamento records and offsets its convenio credits against the
' current invoice. It runs in one of two modes, chosen by stringLocalProjeto: "API", which reads
' items from dataTableCalcular, or "FORM", which reads the tariff grid on frmVerifContaGBNovo.
' Both charging routines first rebuild an item total from those rows, signing each item through
' RefazTotal. They then walk rows fetched from a repository, add lines through AdicionaGridItem,
' grow the shared doubleTotalNota and write status back. CobrarConveniosDevolucao caps each credit
' at the remaining item total and passes any excess to InsereConvenio, and TextoSql escapes text
' spliced into its lookup queries.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Returns an item's signed contribution to the invoice total. The value is made absolute, then
    ''' negated for the listed code prefixes. The result is 0 when astrTotaliza is not "S" or
    ''' anything throws. For example, ("0305000001", 12.5, "S") gives -12.5, ("0100000001", -7, "S")
    ''' gives 7, and any value with "N" gives 0. astrTexto is only read, never reassigned.
    ''' </summary>
    Public Function RefazTotal(ByRef astrTexto As String, adblValor As Double, astrTotaliza As String) As Double
        Dim lngEntrada As Double
        Dim sngTotal As Double

        Try

            RefazTotal = 0

            sngTotal = 0

            lngEntrada = adblValor

            ' Dropping the incoming sign lets the prefix test alone decide the sign, so a stored
            ' -7 and 7 give the same result.
            If lngEntrada < 0 Then lngEntrada = lngEntrada * (-1)

            If astrTotaliza = "S" Then

                ' The code "9070000088" is excluded by full match, so it stays positive even
                ' though it carries the 9070 prefix.
                If (Microsoft.VisualBasic.Left(astrTexto, 4) = "9070" Or
                    Microsoft.VisualBasic.Left(astrTexto, 4) = "0305" Or
                    Microsoft.VisualBasic.Left(astrTexto, 4) = "0306" Or
                    Microsoft.VisualBasic.Left(astrTexto, 4) = "0313" Or
                    Microsoft.VisualBasic.Left(astrTexto, 4) = "0314") And
                    astrTexto <> "9070000088" Then
                    lngEntrada = lngEntrada * (-1)
                End If

                sngTotal = lngEntrada

                RefazTotal = sngTotal

            End If

        Catch ex As Exception
            ' A failure, for example a Nothing code reaching Left, counts as zero rather than
            ' breaking the caller's running sum.
            RefazTotal = 0
        End Try

    End Function

    ''' <summary>
    ''' Selects this account's parcelamento records with FLG "P" for the billing month, or for the
    ''' cancelled month when strMesAnoCancelada is given. Each positive record is added as an
    ''' invoice line and added to doubleTotalNota, and the row is written back through Update. Any
    ''' exception is swallowed silently, so the invoice may stay partly built.
    ''' </summary>
    Public Sub CobrarParcelamento(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Long, ByVal alngUnidId As Long, ByVal strMesAnoCancelada As String)

        '----------- Se tiver parcelamento -------------------------
        Dim entidadeParcelamento As New entidadeParcelamento
        Dim repositorioParcelamento As New repositorioParcelamento

        Try

            ' The same entity serves as the Select filter and later as the Update payload, so
            ' fields set here carry into each update.
            entidadeParcelamento.ZONA = astrZona
            entidadeParcelamento.LIVRO = astrLivro
            entidadeParcelamento.CONTA = astrConta
            entidadeParcelamento.CONS_ID = alngConsId
            entidadeParcelamento.UNID_ID = alngUnidId

            '@ Inserido para considerar o ultimo dia do mes de faturamento na selecao de parcelamento para cobranca.

            Dim datePrimeiroDiaMesAnoFaturamento As Date
            Dim dateUltimoDiaMesAnoFaturamento As Date

            ' Month strings are taken as "MM/yyyy": prefixing "01/" yields a parseable first day,
            ' and Right 4 & Left 2 turns "MM/yyyy" into "yyyyMM".
            If strMesAnoCancelada <> "" Then

                datePrimeiroDiaMesAnoFaturamento = CDate("01/" & stringMesAnoFaturamento)
                dateUltimoDiaMesAnoFaturamento = CDate("" & UltimoDiaMes(Microsoft.VisualBasic.Month(datePrimeiroDiaMesAnoFaturamento), Microsoft.VisualBasic.Year(datePrimeiroDiaMesAnoFaturamento)) & "/" & stringMesAnoFaturamento)

                ' With a cancelled month, the reference date is whatever CDate parses from that
                ' string, not a month-end.
                entidadeParcelamento.DATA_REFERENCIA = CDate(strMesAnoCancelada)
                entidadeParcelamento.ANOMES_FAT = Right(strMesAnoCancelada, 4) & Left(strMesAnoCancelada, 2)

            Else

                datePrimeiroDiaMesAnoFaturamento = CDate("01/" & stringMesAnoFaturamento)
                dateUltimoDiaMesAnoFaturamento = CDate("" & UltimoDiaMes(Microsoft.VisualBasic.Month(datePrimeiroDiaMesAnoFaturamento), Microsoft.VisualBasic.Year(datePrimeiroDiaMesAnoFaturamento)) & "/" & stringMesAnoFaturamento)

                ' Without a cancelled month, selection uses the last day of the billing month,
                ' from UltimoDiaMes, so rows dated up to month-end qualify.
                entidadeParcelamento.DATA_REFERENCIA = CDate(Format(dateUltimoDiaMesAnoFaturamento, "dd/MM/yyyy"))
                entidadeParcelamento.ANOMES_FAT = Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2)

            End If

            entidadeParcelamento.FLG = "P"

            ' list_ is late-bound Object, so Count and the For Each below resolve at run time
            ' against whatever Select returns.
            Dim list_ As Object = repositorioParcelamento.Select(entidadeParcelamento)

            If list_.Count > 0 Then

                Dim stringItensParaLancar As String = String.Empty

                Dim intI As Long
                Dim doubleCodigo As Double
                Dim stringCodigo As String
                Dim stringAbreviado As String
                Dim doubleValor As Double
                Dim doubleTotalItens As Double

                ' Mode text is compared upper-cased, so "api" and "Api" behave like "API". Any
                ' other value skips item collection entirely.
                If stringLocalProjeto.ToUpper = "API" Then

                    If dataTableCalcular.Rows.Count = 0 Then

                    Else

                        For Each dataRowPercorrer As DataRow In dataTableCalcular.Rows
                            ' Each item is written as code?value, then either $extra; or just ;
                            ' when the reference column is blank.
                            stringItensParaLancar = stringItensParaLancar & dataRowPercorrer.Item("1") & "?"
                            ' Each item is appended as code?value, with pt-BR thousands dots
                            ' removed and the decimal comma made a dot. For example, "1.234,56"
                            ' becomes "1234.56", which Val then reads as 1234.56.
                            stringItensParaLancar = stringItensParaLancar & Replace(Replace(dataRowPercorrer.Item("2"), ".", ""), ",", ".")
                            If Len(Trim(dataRowPercorrer.Item("3"))) > 0 Then
                                stringItensParaLancar = stringItensParaLancar & "$" & dataRowPercorrer.Item("3") & ";"
                            Else
                                stringItensParaLancar = stringItensParaLancar & ";"
                            End If
                            doubleValor = Val(Replace(Replace(dataRowPercorrer.Item("2"), ".", ""), ",", "."))
                            ' The item's contribution is 0 unless column "6" holds "S", per
                            ' RefazTotal.
                            doubleTotalItens = doubleTotalItens + RefazTotal(dataRowPercorrer.Item("1"), doubleValor, dataRowPercorrer.Item("6"))
                        Next

                    End If

                ElseIf stringLocalProjeto.ToUpper = "FORM" Then

                    With Me.frmVerifContaGBNovo.mfg_GradeItensTarifab

                        ' Grid rows are scanned from row 0, with column 0 as code, 1 as value, 2
                        ' as extra text and 5 as the totalize flag, mirroring columns "1", "2",
                        ' "3" and "6" in the API branch.
                        For intI = 0 To .Rows - 1

                            stringItensParaLancar = stringItensParaLancar & .get_TextMatrix(intI, 0) & "?"
                            stringItensParaLancar = stringItensParaLancar & Replace(Replace(.get_TextMatrix(intI, 1), ".", ""), ",", ".")
                            If Len(Trim(.get_TextMatrix(intI, 2))) > 0 Then
                                stringItensParaLancar = stringItensParaLancar & "$" & .get_TextMatrix(intI, 2) & ";"
                            Else
                                stringItensParaLancar = stringItensParaLancar & ";"
                            End If
                            doubleValor = Val(Replace(Replace(.get_TextMatrix(intI, 1), ".", ""), ",", "."))
                            doubleTotalItens = doubleTotalItens + RefazTotal(.get_TextMatrix(intI, 0), doubleValor, .get_TextMatrix(intI, 5))

                        Next intI

                    End With

                End If


                Dim entidadeParcelamentoPercorrer As entidadeParcelamento

                For Each entidadeParcelamentoPercorrer In list_

                    ' IIf evaluates both branches, so the non-null property is read even when the
                    ' field is DBNull. The DBNull checks only select which result is kept.
                    doubleCodigo = IIf(IsDBNull(entidadeParcelamentoPercorrer.ID), 0, entidadeParcelamentoPercorrer.ID)
                    doubleValor = IIf(IsDBNull(entidadeParcelamentoPercorrer.VALOR), 0, entidadeParcelamentoPercorrer.VALOR)
                    ' A null code becomes 0 converted to the string "0".
                    stringCodigo = IIf(IsDBNull(entidadeParcelamentoPercorrer.CODIGO), 0, entidadeParcelamentoPercorrer.CODIGO)

                    stringAbreviado = Trim(IIf(IsDBNull(entidadeParcelamentoPercorrer.REFERENCIA), "", entidadeParcelamentoPercorrer.REFERENCIA))

                    ' Zero and negative amounts are neither billed nor written back.
                    If doubleValor > 0 Then
                        AdicionaGridItem(stringCodigo, doubleValor, stringAbreviado, "S", "N")

                        doubleTotalNota = doubleTotalNota + doubleValor
                        doubleTotalItens = doubleTotalItens + doubleValor

                        ' ID, FLG and ANOMES_FAT are reset on the shared entity before each
                        ' update, so each update targets the record just billed.
                        entidadeParcelamento.CONS_ID = alngConsId
                        entidadeParcelamento.UNID_ID = alngUnidId
                        entidadeParcelamento.ID = doubleCodigo
                        entidadeParcelamento.FLG = "P"
                        If strMesAnoCancelada <> "" Then
                            entidadeParcelamento.ANOMES_FAT = Right(strMesAnoCancelada, 4) & Left(strMesAnoCancelada, 2)
                        Else
                            entidadeParcelamento.ANOMES_FAT = Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2)
                        End If

                        repositorioParcelamento.Update(entidadeParcelamento)

                    End If

                Next

            End If

        Catch ex As Exception

        End Try

        '------------- fim parcelamento ------------------------

    End Sub

    ''' <summary>
    ''' Offsets the account's convenio credits in situation 'Novo' or 'Alterado' against the
    ''' invoice. Each positive credit is capped at the remaining item total and shown as a negative
    ''' line. Any excess is handed to InsereConvenio. Every positive credit is then passed to
    ''' Update_4 with REF "Pago". In "FORM" mode errors are shown in a message box; otherwise they
    ''' are swallowed.
    ''' </summary>
    Public Sub CobrarConveniosDevolucao(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal adblValor As Double, numero_fatura As Double, anomes_faturamento As String, numero_fatura_cancelada As Double, anomes_faturamento_cancelada As String)
        '-------------- Cobrar convenios devolucao  ------------------

        Dim doubleValor As Double
        Dim stringAbreviado As String
        Dim stringCodigo As Object
        Dim stringConvenio As String
        Dim stringItensParaLancar As String
        Dim doubleTotalItens As Double
        Dim doubleValorCnv As Double
        Dim intI As Integer

        Dim booleanCalcularDevolver As Boolean

        Dim entidadeConvenios As New entidadeConvenios
        Dim repositorioConvenios As New repositorioConvenios

        Try

            ' The credit-return switch decides which date filters the convenios: the billing date
            ' when off, the rebilling date when on.
            If stringLocalProjeto.ToUpper = "API" Then
                booleanCalcularDevolver = boolCalcularDevolverCredito
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                ' CheckState is narrowed to Boolean, so Checked, and also Indeterminate, count as
                ' True.
                booleanCalcularDevolver = frmVerifContaGBNovo.chk_Refaturamento_Fatura_Final_Calcula_Credito_Devolver.CheckState
            End If


            entidadeConvenios.ZONA = astrZona
            entidadeConvenios.LIVRO = astrLivro
            entidadeConvenios.CONTA = astrConta
            entidadeConvenios.CONS_ID = alngConsId
            entidadeConvenios.UNID_ID = alngUnidId
            ' SIT holds a ready-quoted list of situations rather than a single value.
            entidadeConvenios.SIT = "'Novo','Alterado'"

            If anomes_faturamento_cancelada <> "" Then
                entidadeConvenios.NUMNF = numero_fatura_cancelada
                ' The cancelled month is converted from "MM/yyyy" to "yyyyMM" with Mid: characters
                ' 4 to 7 are the year and 1 to 2 the month. The current-month argument is used
                ' exactly as passed.
                entidadeConvenios.ANOMES_FAT = Mid(anomes_faturamento_cancelada, 4, 4) & Mid(anomes_faturamento_cancelada, 1, 2)
            Else
                entidadeConvenios.NUMNF = numero_fatura
                entidadeConvenios.ANOMES_FAT = anomes_faturamento
            End If

            ' In "FORM" mode with the switch off, the rebilling date picker is still chosen
            ' whenever a cancelled month is present.
            If booleanCalcularDevolver = False Then

                If stringLocalProjeto.ToUpper = "API" Then
                    entidadeConvenios.DT_INI = dateFaturamento
                ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                    If anomes_faturamento_cancelada <> "" Then
                        entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value
                    Else
                        entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                    End If
                End If

            Else

                If stringLocalProjeto.ToUpper = "API" Then
                    entidadeConvenios.DT_INI = dateRefaturamento
                ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                    entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value
                End If
            End If

            ' Nothing happens past this point when Select_2 returns no rows.
            Dim list_ As Object = repositorioConvenios.Select_2(entidadeConvenios)

            If list_.Count <> 0 Then

                stringItensParaLancar = ""

                If stringLocalProjeto.ToUpper = "API" Then

                    If dataTableCalcular.Rows.Count = 0 Then

                    Else

                        For Each dataRowPercorrer As DataRow In dataTableCalcular.Rows
                            stringItensParaLancar = stringItensParaLancar & dataRowPercorrer.Item("1") & "?"
                            stringItensParaLancar = stringItensParaLancar & Replace(Replace(dataRowPercorrer.Item("2"), ".", ""), ",", ".")
                            If Len(Trim(dataRowPercorrer.Item("3"))) > 0 Then
                                stringItensParaLancar = stringItensParaLancar & "$" & dataRowPercorrer.Item("3") & ";"
                            Else
                                stringItensParaLancar = stringItensParaLancar & ";"
                            End If
                            doubleValor = Val(Replace(Replace(dataRowPercorrer.Item("2"), ".", ""), ",", "."))
                            ' Item values are made absolute before RefazTotal, which signs them by
                            ' code prefix anyway.
                            If doubleValor < 0 Then doubleValor = doubleValor * (-1)
                            ' Columns "1", "2", "3" and "6" are read here.
                            doubleTotalItens = doubleTotalItens + RefazTotal(dataRowPercorrer.Item("1"), doubleValor, dataRowPercorrer.Item("6"))
                        Next

                    End If

                ElseIf stringLocalProjeto.ToUpper = "FORM" Then

                    With Me.frmVerifContaGBNovo.mfg_GradeItensTarifab

                        For intI = 0 To .Rows - 1

                            stringItensParaLancar = stringItensParaLancar & .get_TextMatrix(intI, 0) & "?"
                            stringItensParaLancar = stringItensParaLancar & Replace(Replace(.get_TextMatrix(intI, 1), ".", ""), ",", ".")
                            If Len(Trim(.get_TextMatrix(intI, 2))) > 0 Then
                                stringItensParaLancar = stringItensParaLancar & "$" & .get_TextMatrix(intI, 2) & ";"
                            Else
                                stringItensParaLancar = stringItensParaLancar & ";"
                            End If
                            doubleValor = Val(Replace(Replace(.get_TextMatrix(intI, 1), ".", ""), ",", "."))
                            If doubleValor < 0 Then doubleValor = doubleValor * (-1)
                            doubleTotalItens = doubleTotalItens + RefazTotal(.get_TextMatrix(intI, 0), doubleValor, .get_TextMatrix(intI, 5))

                        Next intI

                    End With
                End If


                Dim entidadeConveniosPercorrer As entidadeConvenios

                For Each entidadeConveniosPercorrer In list_

                    stringAbreviado = Trim(IIf(IsDBNull(entidadeConveniosPercorrer.REF), "", entidadeConveniosPercorrer.REF))

                    ' A non-empty reference is wrapped as "( ref )". The same wrapped text is
                    ' later matched against the ref column in the id lookups.
                    If Len(stringAbreviado) > 0 Then stringAbreviado = "( " & stringAbreviado & " )"

                    doubleValor = IIf(IsDBNull(entidadeConveniosPercorrer.VALOR), 0, entidadeConveniosPercorrer.VALOR)
                    If doubleValor < 0 Then doubleValor = doubleValor * (-1)

                    ' A null convenio becomes the ten-zero code, so the insert and the lookup
                    ' still get a value.
                    stringConvenio = Trim(IIf(IsDBNull(entidadeConveniosPercorrer.CONVENIO), "0000000000", entidadeConveniosPercorrer.CONVENIO))

                    If doubleValor > 0 Then

                        ' With no item total left, the whole credit goes to InsereConvenio with id
                        ' 0 and no line is added to this invoice.
                        If doubleTotalItens <= 0 Then
                            InsereConvenio(doubleValor, astrZona, astrLivro, astrConta, alngConsId, alngUnidId, stringConvenio, stringAbreviado, anomes_faturamento_cancelada, numero_fatura, anomes_faturamento, 0)

                        Else

                            ' Worked case: with items totalling 100 and credits of 30 then 90, the
                            ' first credit bills 30 and leaves 70. The second bills 70 and passes
                            ' the excess 20 to InsereConvenio. A third credit of 15 then meets a
                            ' total of 0 and goes forward whole.
                            If doubleValor > doubleTotalItens Then

                                doubleValorCnv = doubleValor - doubleTotalItens
                                doubleValor = doubleTotalItens

                                ' This looks up a convenio already produced by this invoice and
                                ' month for the same reference and code. GetValorTabela's result
                                ' is compared below against "0" as the not-found value.
                                stringCodigo = GetValorTabela("", "", "", 0, "", "SELECT `id` FROM `convenios` WHERE `zona` = '" & TextoSql(astrZona) & "' AND `livro` = '" & TextoSql(astrLivro) & "'   AND `conta` = '" & TextoSql(astrConta) & "' AND `cons_id` = '" & alngConsId & "'   AND `unid_id` = '" & alngUnidId & "'   AND `numnf_gerou` = '" & numero_fatura & "'   AND `anomes_fat_gerou` = '" & TextoSql(anomes_faturamento) & "'  AND `ref` = '" & TextoSql(stringAbreviado) & "'  AND `convenio` = '" & TextoSql(stringConvenio) & "' ")

                                If stringCodigo = "0" Then

                                    InsereConvenio(doubleValorCnv, astrZona, astrLivro, astrConta, alngConsId, alngUnidId, stringConvenio, stringAbreviado, anomes_faturamento_cancelada, numero_fatura, anomes_faturamento, stringCodigo)
                                Else

                                    ' An existing row is handed to InsereConvenio only while its
                                    ' situation reads exactly "NOVO".
                                    If GetValorTabela("convenios", "sit", "id = '" & TextoSql(Convert.ToString(stringCodigo)) & "'", "", "", "") = "NOVO" Then
                                        InsereConvenio(doubleValorCnv, astrZona, astrLivro, astrConta, alngConsId, alngUnidId, stringConvenio, stringAbreviado, anomes_faturamento_cancelada, numero_fatura, anomes_faturamento, stringCodigo)
                                    End If
                                End If
                            Else
                                ' When the credit fits within the total there is no new excess;
                                ' only an existing "NOVO" row is passed on, with doubleValorCnv
                                ' holding whatever value it last received.
                                stringCodigo = GetValorTabela("", "", "", 0, "", "SELECT `id` FROM `convenios` WHERE `zona` = '" & TextoSql(astrZona) & "' AND `livro` = '" & TextoSql(astrLivro) & "'   AND `conta` = '" & TextoSql(astrConta) & "' AND `cons_id` = '" & alngConsId & "'   AND `unid_id` = '" & alngUnidId & "'   AND `numnf_gerou` = '" & numero_fatura & "'   AND `anomes_fat_gerou` = '" & TextoSql(anomes_faturamento) & "'  AND `ref` = '" & TextoSql(stringAbreviado) & "'  AND `convenio` = '" & TextoSql(stringConvenio) & "' ")

                                If stringCodigo <> "0" Then
                                    If GetValorTabela("convenios", "sit", "id = '" & TextoSql(Convert.ToString(stringCodigo)) & "'", "", "", "") = "NOVO" Then
                                        InsereConvenio(doubleValorCnv, astrZona, astrLivro, astrConta, alngConsId, alngUnidId, stringConvenio, stringAbreviado, anomes_faturamento_cancelada, numero_fatura, anomes_faturamento, stringCodigo)
                                    End If
                                End If
                            End If

                            ' The line shows the capped amount. Negating it afterwards both
                            ' reduces the invoice total and lowers the remaining item total seen
                            ' by the next credit.
                            AdicionaGridItem(stringConvenio, doubleValor, stringAbreviado, "S", "N")

                            doubleValor = doubleValor * (-1)
                            doubleTotalNota = doubleTotalNota + doubleValor
                            doubleTotalItens = doubleTotalItens + doubleValor

                        End If

                        ' The filter entity is reused as the Update_4 payload. It is marked "Pago"
                        ' with situations 'Cancelado' and 'Removido', and carries this convenio
                        ' code.
                        entidadeConvenios.REF = "Pago"
                        entidadeConvenios.ZONA = astrZona
                        entidadeConvenios.LIVRO = astrLivro
                        entidadeConvenios.CONTA = astrConta
                        entidadeConvenios.CONS_ID = alngConsId
                        entidadeConvenios.UNID_ID = alngUnidId
                        entidadeConvenios.SIT = "'Cancelado','Removido'"
                        entidadeConvenios.CONVENIO = stringConvenio

                        ' The current invoice number and month are sent here even when the
                        ' selection above used the cancelled invoice's.
                        entidadeConvenios.NUMNF = numero_fatura
                        entidadeConvenios.ANOMES_FAT = anomes_faturamento

                        If booleanCalcularDevolver = False Then
                            If stringLocalProjeto.ToUpper = "API" Then
                                entidadeConvenios.DT_INI = dateFaturamento
                            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                                If anomes_faturamento_cancelada <> "" Then
                                    entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value
                                Else
                                    entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                                End If
                            End If
                        Else
                            If stringLocalProjeto.ToUpper = "API" Then
                                entidadeConvenios.DT_INI = dateRefaturamento
                            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                                entidadeConvenios.DT_INI = frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value
                            End If
                        End If

                        ' This runs for every credit above zero, including those sent forward
                        ' whole when the item total was exhausted.
                        repositorioConvenios.Update_4(entidadeConvenios)

                    End If

                    ' DoEvents lets the form repaint and respond between credits during long
                    ' lists.
                    If stringLocalProjeto.ToUpper = "FORM" Then
                        Application.DoEvents()
                    End If

                Next

            End If
        Catch ex As Exception
            ' Err.Description carries the caught exception's message, and the routine name is
            ' appended to it.
            If stringLocalProjeto.ToUpper = "FORM" Then
                MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CobrarConveniosDevolucao" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        '------------Fim cobrar convenios devolucao -------------------------

    End Sub

    ''' <summary>
    ''' Makes text fit inside a single-quoted SQL literal: Nothing becomes empty, each backslash is
    ''' doubled and each quote is doubled. For example, O'Neil becomes O''Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function TextoSql(ByVal valor As String) As String
        If valor Is Nothing Then Return String.Empty
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
