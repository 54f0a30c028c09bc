' Builds and saves the invoice text, totals, hash and barcode for one consumer unit, and runs two
' related lookups, all sharing the partial class's state. The string stringLocalProjeto selects
' the data source: "API" reads dataTableCalcular and "FORM" reads the item grid on
' frmVerifContaGBNovo. The same choice decides whether the invoice or its transition record is
' updated. MontarItensNF writes the class-level doubleTotalNota and doubleTotalLiquido before the
' hash and barcode steps read them. BuscaReaviso updates a reminder record only when a count query
' finds one, and ValidaDevolucaoReFaturamento returns True when the agreements query returns any
' row.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.[Interface].Util
Imports dalmera.UI.Desktop.ModuloGlobal
Imports dalmera.UI.Desktop.ModuloMensagem
Imports CrystalDecisions.Windows.Forms
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.Net.Mail
Imports System

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Builds the invoice from one of two sources chosen by stringLocalProjeto: "API" reads
    ''' dataTableCalcular and "FORM" reads the form's item grid. It computes the total, rounding,
    ''' net value, hash, barcode and tax breakdown text, then saves either the invoice or its
    ''' transition record. Exceptions are passed to the caller.
    ''' </summary>
    Public Sub MontarItensNF(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String,
                             ByVal astrConta As String, ByVal astrCpfCnpj As String, ByVal astrClasse As String, ByVal astrGruTar As String,
                             ByVal adteLeitura As Date, ByVal aintMicroGeracao As Integer, ByVal aboolMicroGeracaoSefaz As Boolean,
                             ByVal dataVencimento As Date, Optional ByVal lidBanco As Int64 = 0, Optional ByRef dblTotNota As Double = 0, Optional ByVal sTipoNota As String = "", Optional sGrupo As String = "")
        Try
            Dim i As Integer
            Dim stringCodigoHash As String
            Dim stringItensServ As String
            Dim doubleTotalNotaAux As Double
            Dim doubleValor As Double
            Dim stringCodBarras As String
            Dim stringDVCodBarra As String
            Dim stringArrecadacao As String
            Dim stringCodBarraImagem As String
            Dim stringItensImp As String
            Dim stringItens As String
            Dim i2 As Integer
            Dim dtArrecadacao As DataTable
            Dim stringDias As String
            Dim stringAux As String
            Dim fatura_arredondada As String
            Dim UFEmpresa As String

            Dim entidadeNotaFiscal As New entidadeNf
            Dim repositorioNotaFiscal As New repositorioNf

            Dim entidadeNotaFiscalTransicao As New entidadeNfTransicao
            Dim repositorioNotaFiscalTransicao As New repositorioNfTransicao

            Dim entidadeAtualizacaoBancoDados As New entidadeAtualizaBancoDados
            Dim repositorioAtualizacaoBancoDados As New repositorioAtualizaBancoDados

            Dim stringMesAno As String

            ' Runs before any item is read; the stringMesAnoFaturamento passed here is later used
            ' for the barcode and to build the MESANO_REF key.
            PegaIndContinuidade(astrZona, astrLivro, astrConta, "B", stringMesAnoFaturamento)

            ' monta item 1 
            ' adiciona item da nota
            stringItensServ = String.Empty
            If stringLocalProjeto.ToUpper = "API" Then
                ' With no rows, the item string stays empty and the total stays 0, so the clamp
                ' and rounding below leave the invoice at zero.
                If dataTableCalcular.Rows.Count <> 0 Then
                    ' Each item becomes "code?amount" plus "$text" when the text column is not
                    ' blank, and always ends with ";". The amount drops "." thousand separators
                    ' and turns "," into ".", so "1.234,56" is written as "1234.56".
                    For Each itemDataTable As DataRow In dataTableCalcular.Rows
                        stringItensServ &= itemDataTable("1") & "?"
                        stringItensServ &= Replace(Replace(itemDataTable("2"), ".", ""), ",", ".")
                        If Len(Trim(itemDataTable("3"))) > 0 Then
                            stringItensServ &= "$" & itemDataTable("3") & ";"
                        Else
                            stringItensServ &= ";"
                        End If
                        ' Val reads a dot as the decimal mark, so the same cleaned text gives
                        ' 1234.56 here. The running total adds what RefazTotal returns for each
                        ' row, given the code, this value and the flag in column "6", not the raw
                        ' amount.
                        doubleValor = Val(Replace(Replace(itemDataTable("2"), ".", ""), ",", "."))

                        doubleTotalNotaAux += RefazTotal(itemDataTable("1"), doubleValor, itemDataTable("6"))
                    Next
                End If
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then

                ' The grid's columns are used as 0 code, 1 amount, 2 text, 3 description and 5
                ' flag. Every row from 0 to Rows - 1 is read, with the same item format as the API
                ' branch.
                With frmVerifContaGBNovo.mfg_GradeItensTarifab
                    For i = 0 To .Rows - 1
                        stringItensServ &= .TextMatrix(i, 0) & "?"
                        If .TextMatrix(i, 0) = "0302020035" Then
                            stringAux = ""
                        End If
                        stringItensServ &= Replace(Replace(.TextMatrix(i, 1), ".", ""), ",", ".")
                        If Len(Trim(.TextMatrix(i, 2))) > 0 Then
                            stringItensServ &= "$" & .TextMatrix(i, 2) & ";"
                        Else
                            stringItensServ &= ";"
                        End If

                        doubleValor = Val(Replace(Replace(.TextMatrix(i, 1), ".", ""), ",", "."))
                        doubleTotalNotaAux += RefazTotal(.TextMatrix(i, 0), doubleValor, .TextMatrix(i, 5))
                    Next
                End With
            End If

            ' A negative sum, for example when credits exceed charges, is raised to 0. Because
            ' rounding and retention both require a total above 0, a clamped invoice skips both.
            If doubleTotalNotaAux < 0 Then doubleTotalNotaAux = 0
            ' doubleTotalNota is class-level, so the hash, barcode and persistence steps below, as
            ' well as other members, see this value.
            doubleTotalNota = doubleTotalNotaAux

            ' fatura_arredondada stays Nothing when the mode is neither "API" nor "FORM", and then
            ' it never equals "S".
            If stringLocalProjeto.ToUpper = "API" Then
                fatura_arredondada = stringArredTotNf
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                fatura_arredondada = frmVerifContaGBNovo.istrArredTotNf
            End If

            ' Rounding goes through Arredondamento, which receives the unit id. After it, if the
            ' last source row has code 0302990041, that row is written to the item string once
            ' more, after the entries from the loop.
            If fatura_arredondada = "S" And doubleTotalNota > 0 Then
                doubleTotalNota = Arredondamento(doubleTotalNota, alngUnidId)

                If stringLocalProjeto.ToUpper = "API" Then
                    If dataTableCalcular.Rows.Count <> 0 Then
                        ' The API branch checks the row count before reading the last row. The
                        ' FORM branch below reads row Rows - 1 directly.
                        Dim ultimaLinha As DataRow = dataTableCalcular.Rows(dataTableCalcular.Rows.Count - 1)
                        If Convert.ToString(ultimaLinha("1")) = "0302990041" Then
                            stringItensServ &= ultimaLinha("1") & "?"
                            stringItensServ &= Replace(Replace(ultimaLinha("2"), ".", ""), ",", ".")
                            If Len(Trim(ultimaLinha("3"))) > 0 Then
                                stringItensServ &= "$" & ultimaLinha("3") & ";"
                            Else
                                stringItensServ &= ";"
                            End If
                        End If
                    End If
                ElseIf stringLocalProjeto.ToUpper = "FORM" Then

                    With frmVerifContaGBNovo.mfg_GradeItensTarifab
                        If .TextMatrix(.Rows - 1, 0) = "0302990041" Then

                            stringItensServ &= .TextMatrix(.Rows - 1, 0) & "?"
                            stringItensServ &= Replace(Replace(.TextMatrix(.Rows - 1, 1), ".", ""), ",", ".")
                            If Len(Trim(.TextMatrix(.Rows - 1, 2))) > 0 Then
                                stringItensServ &= "$" & .TextMatrix(.Rows - 1, 2) & ";"
                            Else
                                stringItensServ &= ";"
                            End If
                        End If

                    End With
                End If

            End If

            ' Retention is subtracted only when it is nonzero and the total is positive. For
            ' example, a total of 100.00 with a retention of 4.65 gives a net of 95.35; otherwise
            ' the net equals the total.
            If doubleTotalRetencao <> 0 And doubleTotalNota > 0 Then
                doubleTotalLiquido = doubleTotalNota - doubleTotalRetencao
            Else
                doubleTotalLiquido = doubleTotalNota
            End If

            ' The item string is rewritten by ArrumaBaseIcms only when the PIS/COFINS flag is "N"
            ' and the company state is not "SC". This happens after the rounding row is appended,
            ' so that row goes through the rewrite too.
            If gstrPIS_COFINS_SEM_ICMS = "N" And gstrEmpresa_UF <> "SC" Then
                stringItensServ = ArrumaBaseIcms(stringItensServ, aboolMicroGeracaoSefaz)
            End If

            ' codigo hash
            If stringLocalProjeto.ToUpper = "FORM" Or stringLocalProjeto.ToUpper = "API" Then
                ' The hash input is built in both modes. Its fixed-width fields are:
                ' document 14, invoice number 9, then net, ICMS base and ICMS value at 12 each.
                ' Each amount is rounded to 2 places, formatted as "standard", and stripped of ","
                ' and ".", which leaves whole cents. For example, 1,234.56 becomes 123456. Str
                ' adds a leading space to positive numbers before PreparaCampo receives them.
                stringCodigoHash = PreparaCampo(astrCpfCnpj, 0, 14, 0)
                If stringLocalProjeto.ToUpper = "API" Then
                    stringCodigoHash &= PreparaCampo(Str(doubleNumeroNF), 0, 9, "0")
                Else
                    stringCodigoHash &= PreparaCampo(Str(frmVerifContaGBNovo.idblNumNf), 0, 9, "0")
                End If
                stringCodigoHash &= PreparaCampo(Str(CDbl(Replace(Replace((Format(Arredondar(doubleTotalLiquido, 2), "standard")), ",", ""), ".", ""))), 0, 12, "0")
                stringCodigoHash &= PreparaCampo(Str(CDbl(Replace(Replace((Format(Arredondar(doubleBaseICMS, 2), "standard")), ",", ""), ".", ""))), 0, 12, "0")
                stringCodigoHash &= PreparaCampo(Str(CDbl(Replace(Replace((Format(Arredondar(doubleValorICMS, 2), "standard")), ",", ""), ".", ""))), 0, 12, "0")
            End If
            ' The fixed-width text is replaced by its MD5 hash, which is stored in upper case as
            ' CODHASH.
            stringCodigoHash = MD5_hash(stringCodigoHash)


            If Len(Trim(astrCpfCnpj)) = 0 Then astrCpfCnpj = "0"

            ' lidBanco defaults to 0 when the caller omits it. The resulting bank text goes into
            ' MontaCodBarras in both modes.
            Dim stirngBanco As String = fRetornaBancoImpFat(lidBanco)

            ' codigo barra
            If stringLocalProjeto.ToUpper = "API" Then
                ' The barcode is built from the net value (after retention), not the gross total.
                ' stringCodBarras, stringDVCodBarra and stringCodBarraImagem are stored below as
                ' CODBARRA, DVCODBARRA and CODBARRA_IMAGEM.
                MontaCodBarras(doubleNumeroNF, stringMesAnoFaturamento,
                               doubleTotalLiquido, astrZona, astrLivro,
                               astrConta, stringCodBarras, stringDVCodBarra,
                               dataVencimento, stringCodBarraImagem, stirngBanco)
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                MontaCodBarras(frmVerifContaGBNovo.idblNumNf, stringMesAnoFaturamento,
                               doubleTotalLiquido, astrZona, astrLivro,
                               astrConta, stringCodBarras, stringDVCodBarra,
                               dataVencimento, stringCodBarraImagem, stirngBanco)
            End If

            ' recalcula a arrecadação
            If stringLocalProjeto.ToUpper = "API" Then

                ' stringArrecadacao is reset only inside this check, so with an empty table it
                ' stays Nothing when it is assigned to ITENSIMP.
                If dataTableCalcular.Rows.Count <> 0 Then

                    stringArrecadacao = String.Empty

                    ' Only rows flagged "S" in column "6" with a numeric code above 0 produce a
                    ' line. Lines are joined by CR LF. Each line is column "4" followed by column
                    ' "3", cut or padded to 50 characters, then the amount right-aligned in 15
                    ' characters.
                    For Each itemDataTable As DataRow In dataTableCalcular.Rows

                        If itemDataTable("6") = "S" Then

                            If IsNumeric(itemDataTable("1")) Then
                                If itemDataTable("1") > 0 Then

                                    If Len(stringArrecadacao) <> 0 Then stringArrecadacao &= Chr(13) & Chr(10)
                                    stringAux = String.Empty

                                    stringAux &= Left((itemDataTable("4") & itemDataTable("3")) & Space(50), 50)
                                    ' Codes starting with 9070, 0305, 0306, 0313 or 0314 are shown
                                    ' as negative: a positive 12.5 becomes "-12.50", and a value
                                    ' already 0 or below is kept. If the amount is not numeric,
                                    ' the line has only its 50-character text.
                                    If Left(itemDataTable("1"), 4) = "9070" Or Left(itemDataTable("1"), 4) = "0305" Or Left(itemDataTable("1"), 4) = "0306" Or Left(itemDataTable("1"), 4) = "0313" Or Left(itemDataTable("1"), 4) = "0314" Then
                                        If IsNumeric(itemDataTable("2")) Then
                                            If itemDataTable("2") > 0 Then
                                                stringAux &= Right((Space(15) & Format(CDbl(itemDataTable("2")) * -1, "#,##0.00")), 15)
                                            Else
                                                stringAux &= Right((Space(15) & Format(CDbl(itemDataTable("2")), "#,##0.00")), 15)
                                            End If
                                        End If
                                    Else
                                        ' For other codes, a non-numeric amount prints as 0.00.
                                        stringAux &= Right((Space(15) & Format(CDbl(IIf(IsNumeric(itemDataTable("2")), itemDataTable("2"), 0)), "#,##0.00")), 15)
                                    End If
                                    stringArrecadacao &= stringAux
                                End If
                            End If

                        End If

                    Next


                End If

            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                With frmVerifContaGBNovo.mfg_GradeItensTarifab
                    ' The grid is sorted on column 4 before reading, so the breakdown lines follow
                    ' that order, and the grid stays sorted afterwards.
                    .Col = 4
                    .Sort = 1

                    stringArrecadacao = String.Empty
                    For i2 = 0 To .Rows - 1
                        ' Rows are chosen by the "S" flag in column 5 and a numeric amount. The
                        ' code itself is not checked for being numeric or positive, unlike the API
                        ' branch.
                        If .TextMatrix(i2, 5) = "S" Then
                            If IsNumeric(.TextMatrix(i2, 1)) Then
                                ' monta item i2 
                                If Len(stringArrecadacao) <> 0 Then stringArrecadacao &= Chr(13) & Chr(10)

                                stringAux = String.Empty
                                stringAux &= Left(.TextMatrix(i2, 3) & .TextMatrix(i2, 2) & Space(50), 50)
                                ' The negative-sign prefix list here also includes 9090, which the
                                ' API list does not.
                                If Left(.TextMatrix(i2, 0), 4) = "9090" Or Left(.TextMatrix(i2, 0), 4) = "9070" Or Left(.TextMatrix(i2, 0), 4) = "0305" Or Left(.TextMatrix(i2, 0), 4) = "0306" Or Left(.TextMatrix(i2, 0), 4) = "0313" Or Left(.TextMatrix(i2, 0), 4) = "0314" Then
                                    If IsNumeric(.TextMatrix(i2, 1)) Then
                                        If CDbl(.TextMatrix(i2, 1)) > 0 Then
                                            stringAux &= Right((Space(15) & Format(CDbl(.TextMatrix(i2, 1)) * -1, "#,##0.00")), 15)
                                        Else
                                            stringAux &= Right((Space(15) & Format(CDbl(.TextMatrix(i2, 1)), "#,##0.00")), 15)
                                        End If
                                    End If
                                Else
                                    stringAux &= Right((Space(15) & Format(CDbl(IIf(IsNumeric(.TextMatrix(i2, 1)), .TextMatrix(i2, 1), 0)), "#,##0.00")), 15)
                                End If
                                stringArrecadacao &= stringAux


                            End If
                        End If
                    Next
                End With

            End If

            ' The component text from ComponentesFatura is appended after the service items. It
            ' receives the finished item string, including any rewrite by ArrumaBaseIcms.
            stringItens = stringItensServ & ComponentesFatura(astrGruTar, astrClasse, stringItensServ, adteLeitura)

            If stringLocalProjeto.ToUpper = "API" Then
                ' atualiza dados

                entidadeNotaFiscal.NUMNF = doubleNumeroNF
                ' The month-year text becomes a year-then-month integer from its last four and
                ' first two characters, so it must start with a two-digit month and end with a
                ' four-digit year.
                entidadeNotaFiscal.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then

                ' atualiza dados
                entidadeNotaFiscalTransicao.NUMNF = frmVerifContaGBNovo.idblNumNf
                entidadeNotaFiscalTransicao.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))

            End If

            If stringLocalProjeto.ToUpper = "API" Then
                ' Select_26 is looked up by the NUMNF and MESANO_REF set just above, so those two
                ' assignments must come first. If several rows return, the last one's difdias is
                ' kept; with no rows, DIAS is stored empty.
                Dim DataTableDifDias As DataTable = repositorioNotaFiscal.Select_26(entidadeNotaFiscal)
                Dim difDias As String
                If DataTableDifDias.Rows.Count <> 0 Then
                    For Each itemDataTable As DataRow In DataTableDifDias.Rows
                        difDias = itemDataTable("difdias")
                    Next
                Else
                    difDias = String.Empty
                End If

                entidadeNotaFiscal.ITENSSERV = stringItens
                entidadeNotaFiscal.ITENSIMP = stringArrecadacao
                entidadeNotaFiscal.VALORTOT = doubleTotalNota
                entidadeNotaFiscal.VALORLIQ = doubleTotalLiquido
                ' FLGST is written as a single space in both modes.
                entidadeNotaFiscal.FLGST = " "
                entidadeNotaFiscal.DIAS = CStr(difDias)
                entidadeNotaFiscal.CODBARRA = stringCodBarras
                entidadeNotaFiscal.DVCODBARRA = stringDVCodBarra
                entidadeNotaFiscal.CODHASH = UCase(stringCodigoHash)
                entidadeNotaFiscal.CODBARRA_IMAGEM = stringCodBarraImagem

                ' In API mode, only the invoice record is updated; the transition record is left
                ' untouched.
                repositorioNotaFiscal.Update_2(entidadeNotaFiscal)

            ElseIf stringLocalProjeto.ToUpper = "FORM" Then

                ' Same day-difference lookup as in API mode, but on the transition repository,
                ' keyed by the grid invoice number and reference month.
                Dim DataTableDifDias As DataTable = repositorioNotaFiscalTransicao.Select_10(entidadeNotaFiscalTransicao)
                Dim difDias As String
                If DataTableDifDias.Rows.Count <> 0 Then
                    For Each itemDataTable As DataRow In DataTableDifDias.Rows
                        difDias = itemDataTable("difdias")
                    Next
                Else
                    difDias = String.Empty
                End If

                entidadeNotaFiscalTransicao.ITENSSERV = stringItens
                entidadeNotaFiscalTransicao.ITENSIMP = stringArrecadacao
                entidadeNotaFiscalTransicao.VALORTOT = doubleTotalNota
                entidadeNotaFiscalTransicao.VALORLIQ = doubleTotalLiquido
                entidadeNotaFiscalTransicao.FLGST = " "
                entidadeNotaFiscalTransicao.DIAS = CStr(difDias)
                entidadeNotaFiscalTransicao.CODBARRA = stringCodBarras
                entidadeNotaFiscalTransicao.DVCODBARRA = stringDVCodBarra
                entidadeNotaFiscalTransicao.CODHASH = UCase(stringCodigoHash)
                entidadeNotaFiscalTransicao.CODBARRA_IMAGEM = stringCodBarraImagem

                ' In FORM mode, only the transition record is updated; the invoice record is left
                ' untouched.
                repositorioNotaFiscalTransicao.Update_7(entidadeNotaFiscalTransicao)
            End If


            If stringLocalProjeto.ToUpper = "FORM" Then
                ' The log call reads the number, net value and month back from the transition
                ' entity just saved. The event is recorded as "Fatura Calculada" with the current
                ' time.
                SetLogNF(gFormularioParaLog, astrZona, astrLivro, astrConta, vUsuario.LOGIN, entidadeNotaFiscalTransicao.NUMNF, entidadeNotaFiscalTransicao.VALORLIQ, entidadeNotaFiscalTransicao.MESANO_REF, sGrupo, "Fatura Calculada", sTipoNota, Date.Now)
            End If

        Catch ex As Exception
            ' Rethrowing with Throw keeps the original stack trace, so failures from any
            ' repository or helper reach the caller unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Marks a reminder with situation "R" and print 1 for the given unit and invoice, using
    ''' dteEmissao as DATAVENC. The update uses the same entity and runs only when the count query's
    ''' first cell is above 0. Any error, including a non-numeric astrMesAno in CInt, shows a
    ''' message box naming the zone, book and account and is not rethrown.
    ''' </summary>
    Public Sub BuscaReaviso(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal llngConsId As Integer, ByVal llngUnidId As Integer, ByVal llngNumNF As Integer, ByVal astrMesAno As String, ByVal astSituacao As String, ByVal llngImpressao As Integer, ByVal dteEmissao As Date)
        Dim entidadeConcorte As New entidadeConcorte
        Dim repositorioConcorte As New repositorioConcorte
        Dim repositorio2 As New repositorioConcorte
        Try

            entidadeConcorte.ZONA = astrZona
            entidadeConcorte.LIVRO = astrLivro
            entidadeConcorte.CONTA = astrConta
            entidadeConcorte.CONS_ID = llngConsId
            entidadeConcorte.UNID_ID = llngUnidId
            entidadeConcorte.SIT = "R"
            entidadeConcorte.IMPRESSAO = 1
            entidadeConcorte.FAT_NUMNF = llngNumNF
            entidadeConcorte.FAT_ANOMES_FAT = CInt(astrMesAno)
            entidadeConcorte.DATAVENC = dteEmissao

            ' The result is typed Object, so .Rows(0).ItemArray(0) is resolved at run time. An
            ' empty result raises an error, which ends up in the message box.
            Dim dt As Object = repositorioConcorte.SelectCount(entidadeConcorte)

            If Convert.ToInt32(dt.Rows(0).ItemArray(0).ToString()) > 0 Then       ' se existe o RE
                repositorio2.Update_2(entidadeConcorte)
            End If

        Catch ex As Exception
            MessageBox.Show("Erro ao buscar reaviso da fatura da unidade consumidora - " & astrZona & "." & astrLivro & "." & astrConta, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the unit's key from the class fields t_str_Zona, t_str_Livro, t_str_Conta,
    ''' t_lng_ConsId and t_lng_UnidId, so these must be set before the call.
    ''' </summary>
    Public Function ValidaDevolucaoReFaturamento() As Boolean
        Dim entidadeConvenios As New entidadeConvenios
        Dim repositorioConvenios As New repositorioConvenios

        Try
            ValidaDevolucaoReFaturamento = False

            entidadeConvenios.ZONA = t_str_Zona
            entidadeConvenios.LIVRO = t_str_Livro
            entidadeConvenios.CONTA = t_str_Conta
            entidadeConvenios.CONS_ID = t_lng_ConsId
            entidadeConvenios.UNID_ID = t_lng_UnidId
            ' Both situations are passed as one string holding two quoted values.
            entidadeConvenios.SIT = "'Cancelado','Removido'"
            ' The mode is compared here without ToUpper, unlike in MontarItensNF. In any other
            ' mode, DT_INI is left unset.
            If stringLocalProjeto = "API" Then
                entidadeConvenios.DT_INI = dateFaturamento
            ElseIf stringLocalProjeto = "FORM" Then
                ' Formatting the picker value as "yyyy-MM-dd" and converting it back drops the
                ' time of day.
                entidadeConvenios.DT_INI = CDate(Format(frmVerifContaGBNovo.dtp_ReFaturamento_Fatura_Final_Data_Faturamento.Value, "yyyy-MM-dd"))
            End If
            Dim dataTableConvenios As DataTable = repositorioConvenios.Select_2(entidadeConvenios)

            If dataTableConvenios.Rows.Count <> 0 Then
                ValidaDevolucaoReFaturamento = True
            Else
                ValidaDevolucaoReFaturamento = False
            End If

        Catch ex As Exception
            ' Any exception gives False, so a failed query looks the same to the caller as finding
            ' no agreements.
            ValidaDevolucaoReFaturamento = False
        End Try
    End Function

End Class
