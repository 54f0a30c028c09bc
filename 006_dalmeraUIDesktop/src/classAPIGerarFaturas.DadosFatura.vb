' Builds pieces of invoice data for the invoice generator: a debt-clearance sentence, the highest,
' lowest and average of one consumption item, a masked document number, a semicolon-separated
' reminder record, and the temp item rows for one invoice. Each database method fills a BLL entity
' as a filter, passes it to its repository and reads back a DataTable or an entity list, turning
' DBNull fields into defaults with IIf. They share class-level state: istrTabela and
' frmImpFaturas.strForm pick the target table and whether a duplicate check runs,
' gstrReaviso_na_fatura turns reminders on, and istrUsuarioGeradorFatura names whose temp data
' lDeleteTempAll clears when any of the four database methods fails.
#Region "IMPORTS"

Imports BarcodeLib
Imports System.Data.OleDb
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.Facade
Imports dalmera.Util
Imports dalmera.Domain
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

#End Region

Partial Public Class classAPIGerarFaturas

    ''' <summary>
    ''' Returns the clearance sentence only when the declaration count for this consumer, year and
    ''' zone/book/account is above zero and the invoice repository then returns at least one row; in
    ''' every other case it returns an empty string. The sentence mentions only the year, so its
    ''' wording does not depend on which invoice rows come back.
    ''' </summary>
    Private Function VerificaQuitacaoDebito(ByVal alngConsId As Integer, ByVal alngAno As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As String

        Dim strTextoQuitacao As String = String.Empty
        Dim daTempQuitacao As Date
        Dim daTempPagamento As Date

        Dim enti As New entidadeDeclaracaoDebito
        Dim repo As New repositorioDeclaracaoDebito

        Dim entiFaturas As New entidadeDeclaracaoDebitoFaturas
        Dim repoFaturas As New repositorioDeclaracaoDebitoFaturas

        Dim objResultFaturas As Object
        Dim dtTable As DataTable
        Dim i As Integer

        Try
            enti.ANO = alngAno
            enti.CONS_ID = alngConsId
            enti.ZONA = astrZona
            enti.LIVRO = astrLivro
            enti.CONTA = astrConta

            dtTable = repo.SelectCount(enti)

            ' The count is read from the first column of the first row through its text form. An
            ' empty table or a non-numeric value throws here, and control goes to the Catch.
            i = Convert.ToInt32(dtTable.Rows(0).ItemArray(0).ToString())

            If i > 0 Then
                entiFaturas.ANO = alngAno
                entiFaturas.CONS_ID = alngConsId
                entiFaturas.ZONA = astrZona
                entiFaturas.LIVRO = astrLivro
                entiFaturas.CONTA = astrConta

                objResultFaturas = repoFaturas.Select(entiFaturas)
                If objResultFaturas.Count <> 0 Then
                    ' Each pass clears the text and rebuilds the same sentence, so one row or many
                    ' rows give the identical result rather than a repeated one.
                    For Each entFatura As entidadeDeclaracaoDebitoFaturas In objResultFaturas
                        ' IIf evaluates both branches before choosing. The text date is converted
                        ' to Date on assignment, so a DBNull due or payment date becomes
                        ' 1900-01-01.
                        daTempQuitacao = IIf(IsDBNull(entFatura.DATAVENC), "1900-01-01", entFatura.DATAVENC)
                        daTempPagamento = IIf(IsDBNull(entFatura.DATAPAG), "1900-01-01", entFatura.DATAPAG)
                        strTextoQuitacao = String.Empty
                        strTextoQuitacao =
                            strTextoQuitacao & "Esta UC não possui débitos de " & alngAno & " ou anos anteriores. Esta declaração comprova " & vbCrLf
                        strTextoQuitacao =
                            strTextoQuitacao & "o pagamento e substitui as quitações mensais dos débitos do ano em questão e dos anos anteriores."
                    Next
                Else
                    strTextoQuitacao = String.Empty
                End If
            Else
                strTextoQuitacao = String.Empty
            End If

            Return strTextoQuitacao

        Catch ex As Exception
            ' On any error the user's temporary data is removed and a message box shows the error.
            ' The function then ends without reaching Return, so the caller gets Nothing rather
            ' than an empty string.
            Call lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaQuitacaoDebito", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Reports the highest and lowest values of item 030201008 across past invoices, together with
    ''' the current value, and an average of up to three records rounded to whole units. The month outputs are
    ''' never assigned here.
    ''' </summary>
    Private Sub MaiorMenorMediaConsumos(ByVal alngUnidId As Integer, ByVal alngConsId As Integer,
                                        ByVal adblConsumoAtual As Double, ByRef adblMaior As Double,
                                        ByRef adblMenor As Double, ByRef adblMedia As Double,
                                        ByRef astrMesMa As String, ByRef astrMesMe As String)

        Dim enti As New entidadeNf
        Dim repo As New repositorioNf
        Dim obj As Object
        Dim strItensServ As String
        Dim dblConsumoServ As Double
        Dim dblSomatoria As Double = 0.0
        Dim shtContador As Short = 0

        ' Seeding both bounds with the current value means the current reading always takes part.
        ' With current 100 and past values 80 and 150, the maximum is 150 and the minimum 80. With
        ' no past records, both stay at 100.
        adblMaior = adblConsumoAtual
        adblMenor = adblConsumoAtual

        Try
            enti.UNID_ID = alngUnidId
            enti.CONS_ID = alngConsId

            ' The order in which Select_6 returns records also decides which three of them enter
            ' the average.
            obj = repo.Select_6(enti)

            ' With no records, the average output is not assigned on this path, so it keeps
            ' whatever value the caller passed in by reference.
            If obj.Count <> 0 Then
                For Each ent As entidadeNf In obj
                    strItensServ = IIf(IsDBNull(ent.ITENSSERV), String.Empty, ent.ITENSSERV)
                    ' BuscaVlrItem takes the value of item 030201008 from the record's service
                    ' item text. A null item list is passed to it as an empty string.
                    dblConsumoServ = BuscaVlrItem(strItensServ, "030201008")

                    If dblConsumoServ > adblMaior Then
                        adblMaior = dblConsumoServ
                    End If

                    If dblConsumoServ < adblMenor Then
                        adblMenor = dblConsumoServ
                    End If

                    ' Every record is counted so that the divisor below can be capped at three,
                    ' but only the first three records are added to the sum.
                    shtContador = shtContador + 1

                    If shtContador <= 3 Then
                        dblSomatoria = dblSomatoria + dblConsumoServ
                    End If
                Next
                ' The sum holds only the first three records in the order Select_6 returns them,
                ' and it is divided by the number of records summed. For example, two records of
                ' 90 and 120 give 210 / 2 = 105.
                adblMedia = Arredondar(dblSomatoria / Math.Min(shtContador, 3), 0)
            End If

        Catch ex As Exception
            ' On error the temp data is cleared. Any ByRef outputs already assigned before the
            ' failure keep those values.
            Call lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MaiorMenorMediaConsumos", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Masks a document number by its length and keeps only a middle slice. A 14-character value
    ''' keeps characters 7 to 12, and an 11-character value keeps characters 7 to 9. In both cases
    ''' the result has the same length as the input. Any other length yields an empty string. There
    ''' is no error handling here, so a Nothing input throws when Length is read.
    ''' </summary>
    Private Function lEsconderNumerosCpfCnpj(ByVal vCpfCnpj As String) As String
        Dim stCpfCnpj As String = String.Empty
        If vCpfCnpj.Length = 14 Then stCpfCnpj = "******" & vCpfCnpj.Substring(6, 6) & "**"
        ' For example, 12345678901 becomes ******789**.
        If vCpfCnpj.Length = 11 Then stCpfCnpj = "******" & vCpfCnpj.Substring(6, 3) & "**"
        Return stCpfCnpj
    End Function

    ''' <summary>
    ''' Returns the reminder fields as one string: due date, invoice number, value, month/year,
    ''' zone.book.account and message. When no reminder applies, placeholder values are returned.
    ''' </summary>
    Private Function MontaReaviso(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal astrZona As String,
                                  ByVal astrLivro As String, ByVal astrConta As String, ByVal astrCodClas As String,
                                  ByVal adteApresentacao As Date, ByVal adblNumNf As Double, ByVal aintAnoMesFat As Integer,
                                  Optional ByVal bSomenteReaviso As Boolean = False, Optional ByVal sMesAno As String = "") As String

        Dim DataPrazoReaviso As Date
        Dim DataVencimento As Date
        Dim dblNumNf As Double
        Dim strMesAno As String
        Dim dblValor As Double
        Dim strRetorno As String
        Dim strMensagemReaviso As String
        Dim strSit As String

        Dim enti As New entidadeConcorte
        Dim repo As New repositorioConcorte
        Dim objResult As Object
        Dim ent As entidadeConcorte

        Try
            strRetorno = String.Empty
            ' There are three cases. When the global flag is S and only-reminder is off, records
            ' are matched by invoice number and billing year-month. When only-reminder is on,
            ' records are matched by invoice number and month/year, whatever the flag says. In all
            ' other cases placeholders are returned and no query runs.
            If gstrReaviso_na_fatura = "S" And Not bSomenteReaviso Then
                'O prazo para pagamento do reaviso é 15 dias
                DataPrazoReaviso = DateTime.FromOADate(adteApresentacao.ToOADate + 15)

                ' The same entity serves as the query filter here and as the update record inside
                ' the loop, so its fields are overwritten for each record.
                enti.CONS_ID = alngConsId
                enti.UNID_ID = alngUnidId
                enti.ZONA = astrZona
                enti.LIVRO = astrLivro
                enti.CONTA = astrConta
                enti.FAT_NUMNF = adblNumNf
                enti.FAT_ANOMES_FAT = aintAnoMesFat

                objResult = repo.Select(enti)

                If objResult.Count <> 0 Then
                    For Each ent In objResult
                        dblNumNf = IIf(IsDBNull(ent.NUMNF), 0, ent.NUMNF)
                        strMesAno = Trim(IIf(IsDBNull(ent.MESANO), String.Empty, ent.MESANO))
                        dblValor = IIf(IsDBNull(ent.VALOR), 0, ent.VALOR)
                        ' A null due date becomes 1951-01-01. That date is returned as the due
                        ' date; PRAZOREAV gets the deadline computed above.
                        DataVencimento = IIf(IsDBNull(ent.DATAVENC), "1951-01-01", ent.DATAVENC)
                        strSit = Trim(IIf(IsDBNull(ent.SIT), String.Empty, ent.SIT))

                        ' Each returned record gets the reminder deadline written through lUpdate,
                        ' formatted as yyyy-MM-dd, together with its own month/year, invoice
                        ' number and status. The deadline is the presentation date plus 15 days,
                        ' because OA dates count whole days, and the time of day is kept.
                        enti.PRAZOREAV = VB6.Format(CDate(DataPrazoReaviso), "yyyy-MM-dd")
                        enti.CONS_ID = alngConsId
                        enti.UNID_ID = alngUnidId
                        enti.ZONA = astrZona
                        enti.LIVRO = astrLivro
                        enti.CONTA = astrConta
                        enti.MESANO = strMesAno
                        enti.NUMNF = dblNumNf
                        enti.SIT = strSit
                        Call lUpdate(enti)

                        ' CDbl compares the classification code as a number, so "9102" and "09102"
                        ' both match. A non-numeric code throws and ends in the Catch.
                        If CDbl(astrCodClas) = 9102 Or _
                           CDbl(astrCodClas) = 9105 Then
                            strMensagemReaviso = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA " & _
                                                 "CONCEDIDO O PRAZO DE 30 DIAS PARA REGULARIZAÇÃO."
                        Else
                            strMensagemReaviso = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA " & _
                                                 "CONCEDIDO O PRAZO DE 15 DIAS PARA REGULARIZAÇÃO."
                        End If

                        ' The return text is rebuilt for each record. When several records match,
                        ' only the last one's fields are returned, although lUpdate was called for
                        ' every one of them.
                        strRetorno = String.Empty
                        strRetorno = strRetorno & "'" & VB6.Format(CDate(DataVencimento), "yyyy-MM-dd") & "'; "
                        strRetorno = strRetorno & " " & CStr(dblNumNf) & "; "
                        ' CStr formats with the current culture, so a comma decimal separator is
                        ' replaced with a dot: 123,45 becomes 123.45. The due date and the text
                        ' fields are quoted, while the invoice number and the value are not.
                        strRetorno = strRetorno & " " & Replace(CStr(dblValor), ",", ".") & "; "
                        strRetorno = strRetorno & "'" & strMesAno & "'; "
                        strRetorno = strRetorno & "'" & astrZona & "." & astrLivro & "." & astrConta & "'; "
                        strRetorno = strRetorno & "'" & strMensagemReaviso & "'; "
                    Next
                Else
                    ' With no matching record the result keeps the same six-field,
                    ' semicolon-separated shape: an unquoted zero date, a zero number, a zero
                    ' value and three empty quoted fields.
                    strRetorno = String.Empty
                    strRetorno = strRetorno & "0000-00-00; "
                    strRetorno = strRetorno & "0; " & "0.00; "
                    strRetorno = strRetorno & "''; " & "''; " & "''; "
                End If
            ElseIf bSomenteReaviso Then
                ' This branch does not look at the global flag. The deadline is computed the same
                ' way, but the query uses Select_Alternativo filtered by NUMNF and the given
                ' month/year instead of FAT_NUMNF and the billing year-month.
                DataPrazoReaviso = DateTime.FromOADate(adteApresentacao.ToOADate + 15)

                enti.CONS_ID = alngConsId
                enti.UNID_ID = alngUnidId
                enti.ZONA = astrZona
                enti.LIVRO = astrLivro
                enti.CONTA = astrConta
                enti.NUMNF = adblNumNf
                enti.MESANO = sMesAno

                objResult = repo.Select_Alternativo(enti)

                If objResult.Count <> 0 Then
                    For Each entAlt As entidadeConcorte In objResult
                        dblNumNf = IIf(IsDBNull(entAlt.NUMNF), 0, entAlt.NUMNF)
                        strMesAno = Trim(IIf(IsDBNull(entAlt.MESANO), String.Empty, entAlt.MESANO))
                        dblValor = IIf(IsDBNull(entAlt.VALOR), 0, entAlt.VALOR)
                        DataVencimento = IIf(IsDBNull(entAlt.DATAVENC), "1951-01-01", entAlt.DATAVENC)
                        strSit = Trim(IIf(IsDBNull(entAlt.SIT), String.Empty, entAlt.SIT))

                        ' The update and message steps below match the first branch; only the
                        ' source records differ.
                        enti.PRAZOREAV = VB6.Format(CDate(DataPrazoReaviso), "yyyy-MM-dd")
                        enti.CONS_ID = alngConsId
                        enti.UNID_ID = alngUnidId
                        enti.ZONA = astrZona
                        enti.LIVRO = astrLivro
                        enti.CONTA = astrConta
                        enti.MESANO = strMesAno
                        enti.NUMNF = dblNumNf
                        enti.SIT = strSit
                        Call lUpdate(enti)

                        If CDbl(astrCodClas) = 9102 Or CDbl(astrCodClas) = 9105 Then
                            strMensagemReaviso = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA CONCEDIDO O PRAZO DE 30 DIAS PARA REGULARIZAÇÃO."
                        Else
                            strMensagemReaviso = "APÓS O RECEBIMENTO DESTE REAVISO DE VENCIMENTO, FICA CONCEDIDO O PRAZO DE 15 DIAS PARA REGULARIZAÇÃO."
                        End If

                        ' As above, only the last matching record's fields reach the caller.
                        strRetorno = String.Empty
                        strRetorno = strRetorno & "'" & VB6.Format(CDate(DataVencimento), "yyyy-MM-dd") & "'; "
                        strRetorno = strRetorno & " " & CStr(dblNumNf) & "; "
                        strRetorno = strRetorno & " " & Replace(CStr(dblValor), ",", ".") & "; "
                        strRetorno = strRetorno & "'" & strMesAno & "'; "
                        strRetorno = strRetorno & "'" & astrZona & "." & astrLivro & "." & astrConta & "'; "
                        strRetorno = strRetorno & "'" & strMensagemReaviso & "'; "
                    Next
                Else
                    strRetorno = String.Empty
                    strRetorno = strRetorno & "0000-00-00; "
                    strRetorno = strRetorno & "0; "
                    strRetorno = strRetorno & "0.00; "
                    strRetorno = strRetorno & "''; "
                    strRetorno = strRetorno & "''; "
                    strRetorno = strRetorno & "''; "
                End If
            Else
                ' When neither case applies, the placeholder fields are separated by commas
                ' instead of the semicolons used in the other two branches.
                strRetorno = String.Empty
                strRetorno = strRetorno & "0000-00-00, "
                strRetorno = strRetorno & "0, "
                strRetorno = strRetorno & "0.00, "
                strRetorno = strRetorno & "'', "
                strRetorno = strRetorno & "'', "
                strRetorno = strRetorno & "'', "
            End If
            Return strRetorno

        Catch ex As Exception
            ' On error the temp data is cleared, and the function returns Nothing instead of any
            ' of the six-field strings.
            Call lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaReaviso", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Writes the item rows for one invoice. The target depends on the group (A or B), the caller
    ''' (API or FORM, case-insensitive) and istrTabela. When istrTabela is nf, the write goes
    ''' through repositorioNf, using Execute for group A and Execute_1 for group B. Otherwise it
    ''' goes through the group's own temp item repository. Any other group or caller value does
    ''' nothing.
    ''' </summary>
    Private Sub VerificaCriaTempItemFatura(ByVal strLocalProjeto As String, ByVal adblNumNf As Double,
                                           ByVal astrMesAnoRef As String, ByVal aintAnoMes_Fat As Integer,
                                           ByVal astrGrupo As String)

        Dim enti As New entidadeTempItemFatura
        Dim repo As New repositorioTempItemFatura

        Dim entiB As New entidadeTempItemFaturaB
        Dim repoB As New repositorioTempItemFaturaB

        Dim entiNf As New entidadeNf
        Dim repoNf As New repositorioNf
        Dim dt As DataTable

        Dim lngQtd As Integer

        Try
            If astrGrupo = "A" Then
                If strLocalProjeto.ToUpper = "API" Then
                    If istrTabela = ("nf") Then
                        entiNf.NUMNF = adblNumNf
                        entiNf.MESANO_REF = CInt(astrMesAnoRef)
                        entiNf.ANOMES_FAT = aintAnoMes_Fat
                        Call repoNf.Execute(entiNf)
                    Else
                        ' CInt rounds the Double invoice number to the nearest integer, with
                        ' halves going to even, and throws beyond the Int32 range. The nf path
                        ' keeps the number as a Double but converts the month/year text with CInt.
                        enti.NUMNF = CInt(adblNumNf)
                        enti.MESANO = astrMesAnoRef
                        enti.ANOMES_FAT = aintAnoMes_Fat
                        Call repo.Execute(enti)
                    End If

                ElseIf (strLocalProjeto.ToUpper = "FORM") Then
                    ' An empty or Nothing form name skips the existence check and writes directly.
                    If Not String.IsNullOrEmpty(frmImpFaturas.strForm) Then
                        If frmImpFaturas.strForm = "frmFatGrupoA" Then
                            enti.NUMNF = CInt(adblNumNf)
                            enti.MESANO = astrMesAnoRef
                            enti.ANOMES_FAT = aintAnoMes_Fat
                            ' The existence check runs only for the frmFatGrupoA form, and it
                            ' always counts the temp item table. When istrTabela is "nf" the write
                            ' goes to repoNf instead. Every other path calls Execute with no
                            ' check.
                            dt = repo.SelectCount(enti)
                            lngQtd = Convert.ToInt32(dt.Rows(0).ItemArray(0).ToString())
                            If lngQtd = 0 Then
                                If istrTabela = ("nf") Then
                                    entiNf.NUMNF = adblNumNf
                                    entiNf.MESANO_REF = CInt(astrMesAnoRef)
                                    entiNf.ANOMES_FAT = aintAnoMes_Fat
                                    Call repoNf.Execute(entiNf)
                                Else
                                    enti.NUMNF = CInt(adblNumNf)
                                    enti.MESANO = astrMesAnoRef
                                    enti.ANOMES_FAT = aintAnoMes_Fat
                                    Call repo.Execute(enti)
                                End If
                            End If
                        Else
                            If istrTabela = ("nf") Then
                                entiNf.NUMNF = adblNumNf
                                entiNf.MESANO_REF = CInt(astrMesAnoRef)
                                entiNf.ANOMES_FAT = aintAnoMes_Fat
                                Call repoNf.Execute(entiNf)
                            Else
                                enti.NUMNF = CInt(adblNumNf)
                                enti.MESANO = astrMesAnoRef
                                enti.ANOMES_FAT = aintAnoMes_Fat
                                Call repo.Execute(enti)
                            End If
                        End If
                    Else
                        If istrTabela = ("nf") Then
                            entiNf.NUMNF = adblNumNf
                            entiNf.MESANO_REF = CInt(astrMesAnoRef)
                            entiNf.ANOMES_FAT = aintAnoMes_Fat
                            Call repoNf.Execute(entiNf)
                        Else
                            enti.NUMNF = CInt(adblNumNf)
                            enti.MESANO = astrMesAnoRef
                            enti.ANOMES_FAT = aintAnoMes_Fat
                            Call repo.Execute(enti)
                        End If
                    End If
                End If
            ElseIf astrGrupo = "B" Then
                If strLocalProjeto.ToUpper = "API" Then
                    ' Here the test is written as not equal to nf, with the branches swapped
                    ' compared with group A. Each table still gets the same routing: the temp
                    ' repository for anything but nf, and repositorioNf otherwise.
                    If istrTabela <> ("nf") Then
                        entiB.NUMNF = CInt(adblNumNf)
                        entiB.MESANO = astrMesAnoRef
                        entiB.ANOMES_FAT = aintAnoMes_Fat
                        Call repoB.Execute(entiB)
                    Else
                        entiNf.NUMNF = adblNumNf
                        entiNf.MESANO_REF = CInt(astrMesAnoRef)
                        entiNf.ANOMES_FAT = aintAnoMes_Fat
                        Call repoNf.Execute_1(entiNf)
                    End If
                ElseIf (strLocalProjeto.ToUpper = "FORM") Then
                    If Not String.IsNullOrEmpty(frmImpFaturas.strForm) Then
                        If frmImpFaturas.strForm = "frmFatGrupoA" Then
                            entiB.NUMNF = CInt(adblNumNf)
                            entiB.MESANO = astrMesAnoRef
                            entiB.ANOMES_FAT = aintAnoMes_Fat
                            ' Group B counts its own temp table before writing. The write happens
                            ' only when that count is zero, and then goes to either repoB or
                            ' repoNf.Execute_1 depending on istrTabela.
                            dt = repoB.SelectCount(entiB)
                            lngQtd = Convert.ToInt32(dt.Rows(0).ItemArray(0).ToString())
                            If lngQtd = 0 Then
                                If istrTabela <> ("nf") Then
                                    entiB.NUMNF = CInt(adblNumNf)
                                    entiB.MESANO = astrMesAnoRef
                                    entiB.ANOMES_FAT = aintAnoMes_Fat
                                    Call repoB.Execute(entiB)
                                Else
                                    entiNf.NUMNF = adblNumNf
                                    entiNf.MESANO_REF = CInt(astrMesAnoRef)
                                    entiNf.ANOMES_FAT = aintAnoMes_Fat
                                    Call repoNf.Execute_1(entiNf)
                                End If
                            End If
                        Else
                            If istrTabela <> ("nf") Then
                                entiB.NUMNF = CInt(adblNumNf)
                                entiB.MESANO = astrMesAnoRef
                                entiB.ANOMES_FAT = aintAnoMes_Fat
                                Call repoB.Execute(entiB)
                            Else
                                entiNf.NUMNF = adblNumNf
                                entiNf.MESANO_REF = CInt(astrMesAnoRef)
                                entiNf.ANOMES_FAT = aintAnoMes_Fat
                                Call repoNf.Execute_1(entiNf)
                            End If
                        End If
                    Else
                        If istrTabela <> ("nf") Then
                            entiB.NUMNF = CInt(adblNumNf)
                            entiB.MESANO = astrMesAnoRef
                            entiB.ANOMES_FAT = aintAnoMes_Fat
                            Call repoB.Execute(entiB)
                        Else
                            entiNf.NUMNF = adblNumNf
                            entiNf.MESANO_REF = CInt(astrMesAnoRef)
                            entiNf.ANOMES_FAT = aintAnoMes_Fat
                            Call repoNf.Execute_1(entiNf)
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' On error the user's temp data is deleted, including any rows this call may already
            ' have written through the same cleanup routine.
            Call lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaCriaTempItemFatura", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
