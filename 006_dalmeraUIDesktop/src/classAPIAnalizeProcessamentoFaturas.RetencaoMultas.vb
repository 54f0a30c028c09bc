' Builds the charge and tax lines of an account's invoice and appends each one through
' AdicionaGridItem. These lines are withholdings and IBS/CBS figures taken from the tariff item
' grid, multa, juros and CM lines for earlier invoices, one line per invoice from Select_18, and
' surcharges; PegaOcorrencia separately looks up code records. The shared field stringLocalProjeto
' picks the source of the billing date and surcharge rows: "API" reads dateFaturamento and
' dataTableCalcular, and "FORM" reads frmVerifContaGBNovo's date picker and grid. Charged amounts
' only ever add to the shared totals doubleTotalNota and doubleTotalRetencao.
' CobrarMultaCtaVencida calls CalculaMultaJuros before reading fee records, and VerDelMultaJuro
' parses back the " Fatura" references it writes.
Imports System.Net.Mail
Imports MetroFramework

Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.SuiteClient.Entidades
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports MailKit.Net.Imap
Imports MailKit.Search
Imports MailKit
Imports MimeKit

Partial Public Class classAPIAnalizeProcessamentoFaturas

    '=========================================================================================
    ' Declaração Local de Variáveis
    '=========================================================================================

    ''' <summary>
    ''' Adds retention items chosen by the first two digits of aintClasse. Class 63 gets four
    ''' withholdings; 61, 62, 64 and 72 get only the 1.2% one. Each is rounded to 2 places on its
    ''' own, so a base of 1000.00 gives 6.50 + 30.00 + 10.00 + 12.00 = 58.50. An exception stops the
    ''' remaining items, and those already added stay; in FORM it reaches the caller. API mode has no
    ''' form grid, so it adds nothing.
    ''' </summary>
    Public Sub CalculaRetencao(ByVal aintClasse As Integer)


        Dim doubleALIQUOTA As Double
        Dim doubleValor As Double
        Dim doubleBASETOTAL As Double = 0

        Try

            ' The base is computed once, before the class test, so every rate below uses the same
            ' base. A grid error here also stops the whole method, even for classes that would add
            ' nothing.
            doubleBASETOTAL = CalcularBaseRetencoes(frmVerifContaGBNovo.mfg_GradeItensTarifab)

            '            PIS DEBITO STD 63
            '                aliq 0.65
            '                con 9090000001
            '
            '            COFINS DEBITO STD 63 
            '                  aliq 3
            '                con 9090000002
            '
            '            IR SERVIÇO STD 63
            '                  aliq 1
            '                con 9090000003
            '
            '            CSSL SERVIÇO STD 63
            '                aliq 1,2
            '                con 9090000004
            '
            '            CSSL SERVIÇO STD 61 62 64 72

            If Left(CStr(aintClasse), 2) = "63" Then

                doubleALIQUOTA = 0.65
                doubleValor = Arredondar(doubleBASETOTAL * (doubleALIQUOTA / 100), 2)
                ' The label joins a Double literal to text, so its decimal separator follows the
                ' current culture; 0.65 may show as "( 0,65%)".
                AdicionaGridItem("9090000001", doubleValor, "( " & 0.65 & "%)", "N", "N")
                ' doubleTotalRetencao is only added to here and never reset, so calling the method
                ' twice for the same note counts the withholdings twice.
                doubleTotalRetencao = doubleTotalRetencao + doubleValor

                doubleALIQUOTA = 3
                doubleValor = Arredondar(doubleBASETOTAL * (doubleALIQUOTA / 100), 2)
                AdicionaGridItem("9090000002", doubleValor, "( " & 3 & "%)", "N", "N")
                doubleTotalRetencao = doubleTotalRetencao + doubleValor

                doubleALIQUOTA = 1
                doubleValor = Arredondar(doubleBASETOTAL * (doubleALIQUOTA / 100), 2)
                AdicionaGridItem("9090000003", doubleValor, "( " & 1 & "%)", "N", "N")
                doubleTotalRetencao = doubleTotalRetencao + doubleValor

                doubleALIQUOTA = 1.2
                doubleValor = Arredondar(doubleBASETOTAL * (doubleALIQUOTA / 100), 2)
                AdicionaGridItem("9090000004", doubleValor, "( " & 1.2 & "%)", "N", "N")
                doubleTotalRetencao = doubleTotalRetencao + doubleValor

            ElseIf Left(CStr(aintClasse), 2) = "61" _
                 Or Left(CStr(aintClasse), 2) = "62" _
                 Or Left(CStr(aintClasse), 2) = "64" _
                 Or Left(CStr(aintClasse), 2) = "72" Then

                ' aintClasse is compared numerically with "6201". Only exactly class 6201 in SC
                ' returns here, before the 1.2% item, while other 62xx classes in SC still get it.
                If gstrEmpresa_UF = "SC" And aintClasse = "6201" Then Exit Sub

                doubleALIQUOTA = 1.2
                doubleValor = Arredondar(doubleBASETOTAL * (doubleALIQUOTA / 100), 2)
                AdicionaGridItem("9090000004", doubleValor, "( " & 1.2 & "%)", "N", "N")
                doubleTotalRetencao = doubleTotalRetencao + doubleValor

            End If

        Catch ex As Exception
            If stringLocalProjeto.ToUpper = "FORM" Then Throw
        End Try


    End Sub

    ''' <summary>
    ''' Sums col1 × col4 × col12 × col13 over every row from 0. An empty or non-numeric cell makes
    ''' CDbl throw, and the caller then adds no retention and passes the error on.
    ''' </summary>
    Private Function CalcularBaseRetencoes(grid As AxMSFlexGridLib.AxMSFlexGrid) As Double

        ' Calcula a soma da multiplicação de VLRUNIT, QTD, MED1 e MED2
        Return (From rowCt In Enumerable.Range(0, grid.Rows)
                Select CDbl(grid.get_TextMatrix(rowCt, 1)) * CDbl(grid.get_TextMatrix(rowCt, 4)) *
                       CDbl(grid.get_TextMatrix(rowCt, 12)) * CDbl(grid.get_TextMatrix(rowCt, 13))).Sum()
    End Function

    ''' <summary>
    ''' Adds six grid items: the rate, the shared base and the value, first for IBS and then for
    ''' CBS. Rates are percents, so a base of 1000.00 gives IBS 1000 × 0.1/100 = 1.00 and CBS 1000 ×
    ''' 0.9/100 = 9.00. The rate and the base are posted as item values under their own codes.
    ''' Neither doubleTotalNota nor doubleTotalRetencao changes, and as in CalculaRetencao an error
    ''' ends the remaining items and reaches the caller only in FORM mode.
    ''' </summary>
    Public Sub Calcula_IBS_CBS()

        Dim alqIBS As Decimal = 0.1
        Dim alqCBS As Decimal = 0.9
        Dim vlrIBS As Decimal = 0
        Dim vlrCBS As Decimal = 0
        Dim baseIBSCBS As Decimal = 0

        Try

            ' The helper also returns summed per-row IBS and CBS values, but both are overwritten
            ' below by rounding base × rate. The posted values therefore follow the adjusted base,
            ' not the raw row products.
            Calcular_Base_IBS_CBS(frmVerifContaGBNovo.mfg_GradeItensTarifab, baseIBSCBS, alqIBS, vlrIBS, alqCBS, vlrCBS)

            vlrIBS = Arredondar(baseIBSCBS * (alqIBS / 100), 2)

            AdicionaGridItem("0802020035", alqIBS, "", "N", "N")
            AdicionaGridItem("0802020036", baseIBSCBS, "", "N", "N")
            AdicionaGridItem("0802020037", vlrIBS, "", "N", "N")

            vlrCBS = Arredondar(baseIBSCBS * (alqCBS / 100), 2)

            AdicionaGridItem("0802020038", alqCBS, "", "N", "N")
            AdicionaGridItem("0802020039", baseIBSCBS, "", "N", "N")
            AdicionaGridItem("0802020040", vlrCBS, "", "N", "N")

        Catch ex As Exception
            If stringLocalProjeto.ToUpper = "FORM" Then Throw
        End Try

    End Sub

    ''' <summary>
    ''' Keeps grid rows whose column 7 code is in one of three lists and sums three figures over
    ''' them. Matching is exact, so the single CBS_CREDITO entry "9030" only matches a cell holding
    ''' just those four characters. The outputs are zeroed first, so an empty grid or no matching
    ''' row yields zero for all three. A blank or non-numeric cell in a matching row makes CDec
    ''' throw before the sums, leaving the zeros.
    ''' </summary>
    Private Sub Calcular_Base_IBS_CBS(ByVal grid As AxMSFlexGridLib.AxMSFlexGrid, ByRef base_impostos As Decimal,
                                      ByVal aliquota_ibs As Decimal, ByRef valor_ibs As Decimal,
                                      ByVal aliquota_cbs As Decimal, ByRef valor_cbs As Decimal)

        base_impostos = 0
        valor_ibs = 0
        valor_cbs = 0

        Dim CBS_DEBITO As String() = New String() {"9080000004", "0301000003", "0302030009",
                                                   "0302030010", "0302030014", "0302020029",
                                                   "0302020030", "9080000011"}

        Dim CBS_CREDITO As String() = New String() {"9030"}

        Dim IBS_DEBITO As String() = New String() {"9070000001", "9070000002", "9070000003", "9070000004",
                                                   "9070000008", "9070000009", "9070000087", "9070000091"}

        ' Every IBS_DEBITO code starts with "9070", so those rows use col1×col4×col12×col13 −
        ' col10×col12×col13, or 0 when col10 is not positive. Other rows use the full product. For
        ' example, col1 10, col4 5, col12 1, col13 1 and col10 2 give 50 − 2 = 48. If evaluates
        ' only the chosen branch, so col10 is read only for 9070 rows. IBS and CBS always use the
        ' full product times rate/100.
        Dim calculos_impostos As List(Of ResultadoIBSCBS) = (From rowCt As Integer In Enumerable.Range(0, grid.Rows)
                                                             Where CBS_DEBITO.Contains(grid.get_TextMatrix(rowCt, 7)) _
                                                             Or CBS_CREDITO.Contains(grid.get_TextMatrix(rowCt, 7)) _
                                                             Or IBS_DEBITO.Contains(grid.get_TextMatrix(rowCt, 7))
                                                             Select New ResultadoIBSCBS() With {
                                                                 .Base = If(Left(grid.get_TextMatrix(rowCt, 7), 4) = "9070",
                                                                            If(CDec(grid.get_TextMatrix(rowCt, 10)) > 0,
                                                                               CDec(grid.get_TextMatrix(rowCt, 1)) * CDec(grid.get_TextMatrix(rowCt, 4)) * CDec(grid.get_TextMatrix(rowCt, 12)) * CDec(grid.get_TextMatrix(rowCt, 13)) - CDec(grid.get_TextMatrix(rowCt, 10)) * CDec(grid.get_TextMatrix(rowCt, 12)) * CDec(grid.get_TextMatrix(rowCt, 13)), 0),
                                                                            CDec(grid.get_TextMatrix(rowCt, 1)) * CDec(grid.get_TextMatrix(rowCt, 4)) * CDec(grid.get_TextMatrix(rowCt, 12)) * CDec(grid.get_TextMatrix(rowCt, 13))),
                                                                 .IBS = CDec(grid.get_TextMatrix(rowCt, 1)) * CDec(grid.get_TextMatrix(rowCt, 4)) * CDec(grid.get_TextMatrix(rowCt, 12)) * CDec(grid.get_TextMatrix(rowCt, 13)) * (aliquota_ibs / 100),
                                                                 .CBS = CDec(grid.get_TextMatrix(rowCt, 1)) * CDec(grid.get_TextMatrix(rowCt, 4)) * CDec(grid.get_TextMatrix(rowCt, 12)) * CDec(grid.get_TextMatrix(rowCt, 13)) * (aliquota_cbs / 100)}).ToList()

        base_impostos = calculos_impostos.Sum(Function(x) x.Base)
        valor_ibs = calculos_impostos.Sum(Function(x) x.IBS)
        valor_cbs = calculos_impostos.Sum(Function(x) x.CBS)

    End Sub

    ''' <summary>
    ''' Scans astrTexto for items coded 9080000061 and deletes the matching multa/juros record for
    ''' each one. The key is built from the account plus the invoice number and month/year read from
    ''' the item. Items use the code?value$reference; layout that CobrarSobreTaxa also assembles.
    ''' The reference has the " Fatura &lt;number&gt; &lt;MM/yyyy&gt;" form posted by
    ''' CobrarMultaCtaVencida.
    ''' </summary>
    Public Sub VerDelMultaJuro(astrTexto As String, astrZona As String, astrLivro As String, astrConta As String, alngConsId As Integer, alngUnidId As Integer)

        ' Positions are Short, so text longer than 32767 characters overflows. That error, like
        ' every other, is dropped by the empty Catch, and records deleted before it stay deleted.
        Dim ShortPosicInicio As Short
        Dim ShortPosicFinal As Short
        Dim ShortPosicInicioAux As Short
        Dim ShortPosicFinalAux As Short
        Dim StringItemGrade As String
        Dim stringNF As String
        Dim DoubleNumNf As Double
        Dim StringMesAno As String

        Dim DataTableSelect As DataTable

        Dim objEntidadeMultaJuros As New entidadeMultaJuros
        Dim objRepositorioMultaJuros As New repositorioMultaJuros

        Try

            ShortPosicInicio = 1

            ' Nothing happens unless "cc" occurs somewhere; its position then only serves as the
            ' start of the first code search.
            ShortPosicInicio = InStr(ShortPosicInicio, astrTexto, "cc")
            If ShortPosicInicio > 0 Then

                Do While ShortPosicInicio <= Len(astrTexto)

                    ShortPosicInicio = InStr(ShortPosicInicio, astrTexto, "9080000061")
                    If ShortPosicInicio > 0 Then

                        ' If no ";" follows the code, ShortPosicFinal is 0, so Mid gets a negative
                        ' length and throws, which ends the scan.
                        ShortPosicFinal = InStr(ShortPosicInicio, astrTexto, ";")
                        StringItemGrade = Mid(astrTexto, ShortPosicInicio, (ShortPosicFinal - ShortPosicInicio) + 1)

                        ShortPosicInicioAux = InStr(1, StringItemGrade, "$")
                        ShortPosicFinalAux = InStr(1, StringItemGrade, ";")

                        ' Takes the text between "$" and the item's ";". For example, "$ Fatura
                        ' 123 MM/yyyy;" gives " Fatura 123 MM/yyyy".
                        stringNF = Mid(StringItemGrade, ShortPosicInicioAux + 1, (ShortPosicFinalAux - ShortPosicInicioAux) - 1)

                        stringNF = Replace(stringNF, "Fatura", "")

                        ' After "Fatura" is removed, the last seven characters become the
                        ' month/year and the rest goes to Val, which skips spaces and stops at the
                        ' first non-digit, so "  123 " becomes 123. A remainder shorter than seven
                        ' characters makes Left throw.
                        StringMesAno = Microsoft.VisualBasic.Right(stringNF, 7)
                        stringNF = Microsoft.VisualBasic.Left(stringNF, Len(stringNF) - 7)
                        DoubleNumNf = Val(stringNF)

                        objEntidadeMultaJuros.ZONA = astrZona
                        objEntidadeMultaJuros.LIVRO = astrLivro
                        objEntidadeMultaJuros.CONTA = astrConta
                        objEntidadeMultaJuros.NUMNF = DoubleNumNf
                        objEntidadeMultaJuros.MESANO = StringMesAno
                        objEntidadeMultaJuros.ISENTO = 0
                        objEntidadeMultaJuros.CONS_ID = alngConsId
                        objEntidadeMultaJuros.UNID_ID = alngUnidId

                        ' Delete_1 runs only when SelectCount_1 returns at least one row, with the
                        ' entity refilled with the same key values first.
                        DataTableSelect = objRepositorioMultaJuros.SelectCount_1(objEntidadeMultaJuros)
                        If DataTableSelect.Rows.Count <> 0 Then

                            objEntidadeMultaJuros.ZONA = astrZona
                            objEntidadeMultaJuros.LIVRO = astrLivro
                            objEntidadeMultaJuros.CONTA = astrConta
                            objEntidadeMultaJuros.NUMNF = DoubleNumNf
                            objEntidadeMultaJuros.MESANO = StringMesAno
                            objEntidadeMultaJuros.ISENTO = 0
                            objEntidadeMultaJuros.CONS_ID = alngConsId
                            objEntidadeMultaJuros.UNID_ID = alngUnidId
                            objRepositorioMultaJuros.Delete_1(objEntidadeMultaJuros)

                        End If

                        ' Searching resumes after this item's ";", so each coded item is handled
                        ' once. When no later code is found, the position is set past the end,
                        ' which ends the loop.
                        ShortPosicInicio = ShortPosicFinal + 1

                    Else
                        ShortPosicInicio = Len(astrTexto) + 1
                    End If

                Loop

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds one 0302990316 item per record that Select_18 returns for the account with FLGST set to
    ''' a single space. Each item carries the record's total as its value and "number MM/yyyy" as
    ''' its reference, with DBNull fields read as 0 or blank. It neither changes doubleTotalNota nor
    ''' catches errors, so a failure reaches the caller after any items already added.
    ''' </summary>
    Public Sub VerificarFaturaEmAbertas(astrZona As String, astrLivro As String, astrConta As String, alngUnidId As Integer, alngConsId As Integer)

        Dim DoubleValor As Double
        Dim DoubleNum As Double
        Dim StringMesAno As String

        Dim objEntidadeNf As New entidadeNf
        Dim objRepositorioNf As New repositorioNf

        Dim TabelaNf As Object

        objEntidadeNf.ZONA = astrZona
        objEntidadeNf.LIVRO = astrLivro
        objEntidadeNf.CONTA = astrConta
        objEntidadeNf.CONS_ID = alngConsId
        objEntidadeNf.UNID_ID = alngUnidId
        objEntidadeNf.FLGST = " "
        TabelaNf = objRepositorioNf.Select_18(objEntidadeNf)

        If TabelaNf.Count <> 0 Then
            For Each objNf As entidadeNf In TabelaNf

                DoubleValor = IIf(IsDBNull(objNf.VALORTOT), 0, objNf.VALORTOT)
                DoubleNum = IIf(IsDBNull(objNf.NUMNF), 0, objNf.NUMNF)
                StringMesAno = Trim(IIf(IsDBNull(objNf.MESANO), "", objNf.MESANO))

                AdicionaGridItem("0302990316", DoubleValor, DoubleNum & " " & StringMesAno, "N", "N")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Posts multa, juros and CM lines for the account. The billing month is turned into MM/yyyy
    ''' and passed to CalculaMultaJuros first. Only then are records with COBRADO "N" and ISENTO 0
    ''' read, and that query filters on the field stringMesAnoFaturamento, not on the month computed
    ''' here.
    ''' </summary>
    Public Sub CobrarMultaCtaVencida(astrZona As String, astrLivro As String, astrConta As String, alngUnidId As Integer, alngConsId As Integer, Optional dEmissao As String = "")

        Dim dtFaturaMeGeraCM As Date
        Dim dtFaturaMeGeraCMAux As Date

        Dim StringMesAno As String
        Dim TabelaMultaJuros As Object
        Dim DoubleMulta As Double
        Dim DoubleJuros As Double
        Dim DoubleCM As Double
        Dim DoubleNumNf As Double
        Dim StringMesAnoMJ As String

        Dim objEntidadeMultaJuros As New entidadeMultaJuros
        Dim objRepositorioMultaJuros As New repositorioMultaJuros

        Try
            If stringLocalProjeto.ToUpper = "API" Then
                ' The date is built as the text "01/M/yyyy" and converted with the current
                ' culture, so it needs a day-first culture. If stringLocalProjeto is neither API
                ' nor FORM, the date stays at its default. If it is Nothing, the error reaches the
                ' caller with nothing charged.
                dtFaturaMeGeraCM = "01/" & Me.dateFaturamento.Month.ToString & "/" & Me.dateFaturamento.Year.ToString
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                dtFaturaMeGeraCM = "01/" & Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value.Month.ToString & "/" & Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value.Year.ToString
            End If

            ' The OADate round trip keeps the same first-of-month value, and Format pads the
            ' month, so month 3 becomes "03/" followed by the year.
            dtFaturaMeGeraCMAux = DateTime.FromOADate(dtFaturaMeGeraCM.ToOADate())
            StringMesAno = Format(dtFaturaMeGeraCMAux, "MM/yyyy")

            CalculaMultaJuros(astrZona, astrLivro, astrConta, StringMesAno, alngConsId, alngUnidId, dEmissao)

            objEntidadeMultaJuros.ZONA = astrZona
            objEntidadeMultaJuros.LIVRO = astrLivro
            objEntidadeMultaJuros.CONTA = astrConta
            objEntidadeMultaJuros.CONS_ID = alngConsId
            objEntidadeMultaJuros.UNID_ID = alngUnidId
            objEntidadeMultaJuros.COBRADO = "N"
            objEntidadeMultaJuros.MESANO_FATUR = stringMesAnoFaturamento
            objEntidadeMultaJuros.ISENTO = 0
            TabelaMultaJuros = objRepositorioMultaJuros.Select_1(objEntidadeMultaJuros)

            If TabelaMultaJuros.Count <> 0 Then
                For Each objMultaJuros As entidadeMultaJuros In TabelaMultaJuros

                    DoubleNumNf = IIf(IsDBNull(objMultaJuros.NUMNF), 0, objMultaJuros.NUMNF)
                    ' A DBNull MESANO becomes the number 0 and so the text "0" in the reference.
                    StringMesAnoMJ = IIf(IsDBNull(objMultaJuros.MESANO), 0, objMultaJuros.MESANO)

                    DoubleMulta = IIf(IsDBNull(objMultaJuros.VLRMULTA), 0, objMultaJuros.VLRMULTA)
                    DoubleJuros = IIf(IsDBNull(objMultaJuros.VLRJUROS), 0, objMultaJuros.VLRJUROS)
                    DoubleCM = IIf(IsDBNull(objMultaJuros.VLRCM), 0, objMultaJuros.VLRCM)

                    ' Each amount is posted only when positive, with flag "S", and added to
                    ' doubleTotalNota. The reference " Fatura <number> <month/year>" is the form
                    ' VerDelMultaJuro parses back for code 9080000061.
                    If DoubleMulta > 0 Then
                        AdicionaGridItem("9080000061", DoubleMulta, " Fatura " & DoubleNumNf & " " & StringMesAnoMJ, "S", "N")
                        doubleTotalNota = doubleTotalNota + DoubleMulta
                    End If
                    If DoubleJuros > 0 Then
                        AdicionaGridItem("9080000066", DoubleJuros, " Fatura " & DoubleNumNf & " " & StringMesAnoMJ, "S", "N")
                        doubleTotalNota = doubleTotalNota + DoubleJuros
                    End If
                    If DoubleCM > 0 Then
                        AdicionaGridItem("9080000067", DoubleCM, " Fatura " & DoubleNumNf & " " & StringMesAnoMJ, "S", "N")
                        doubleTotalNota = doubleTotalNota + DoubleCM
                    End If

                Next
            End If

        Catch ex As Exception
            ' Rethrown in every mode; lines and totals already added for earlier records stay.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the NUM (aintTipoRetorno 0) or the DESCRI (1) of the code record whose NUM is
    ''' "90410000" followed by astrCod, so "05" looks up "9041000005". "00", any other type, no
    ''' match or any error all yield String.Empty. When several rows come back, the last one read
    ''' wins.
    ''' </summary>
    Public Function PegaOcorrencia(astrCod As String, aintTipoRetorno As Short) As String

        Dim StringCod As String
        Dim EntidadeTabelaCodDebCred As New entidadeCodigo
        Dim RepositorioTabelaCodDebCred As New repositorioCodigo
        Dim TabelaTabelaCodDebCred As Object

        Try

            PegaOcorrencia = String.Empty

            StringCod = astrCod
            If StringCod = "00" Then Exit Function

            StringCod = "90410000" & StringCod
            EntidadeTabelaCodDebCred.NUM = StringCod
            TabelaTabelaCodDebCred = RepositorioTabelaCodDebCred.Select_3(EntidadeTabelaCodDebCred)

            If TabelaTabelaCodDebCred.Count <> 0 Then
                For Each objCodigo As entidadeCodigo In TabelaTabelaCodDebCred

                    If aintTipoRetorno = 0 Then
                        PegaOcorrencia = IIf(IsDBNull(objCodigo.NUM), "", objCodigo.NUM)
                    ElseIf aintTipoRetorno = 1 Then
                        PegaOcorrencia = IIf(IsDBNull(objCodigo.DESCRI), "", objCodigo.DESCRI)
                    End If

                Next
            End If


        Catch ex As Exception
            PegaOcorrencia = String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Charges the account's surcharge records flagged "P" for the billing month. It first totals
    ''' the current items through RefazTotal, then posts each surcharge that fits within that
    ''' running total. It then calls Update_1 for every record read, whether or not it was posted.
    ''' All errors are dropped, so items and totals added before a failure stay.
    ''' </summary>
    Public Sub CobrarSobreTaxa(astrZona As String, astrLivro As String, astrConta As String, alngConsId As Integer, alngUnidId As Integer)

        Dim DoubleValor As Double
        Dim StringReferencia As String
        Dim StringCodigo As String
        Dim DoubleValorItemGrade As Double
        Dim StringItemsGrade As String
        Dim IntegerCt As Integer

        Dim TabelaSobreTaxa As Object

        Dim objEntidadeSobreTaxa As New entidadeSobreTaxa
        Dim objRepositorioSobreTaxa As New repositorioSobreTaxa

        Try

            objEntidadeSobreTaxa.ZONA = astrZona
            objEntidadeSobreTaxa.LIVRO = astrLivro
            objEntidadeSobreTaxa.CONTA = astrConta
            objEntidadeSobreTaxa.CONS_ID = alngConsId
            objEntidadeSobreTaxa.UNID_ID = alngUnidId
            objEntidadeSobreTaxa.FLAG = "P"
            ' If stringLocalProjeto is neither API nor FORM, MESANO stays unset for the query.
            If stringLocalProjeto.ToUpper = "API" Then
                objEntidadeSobreTaxa.MESANO = Format(Me.dateFaturamento, "MM/yyyy")
            ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                objEntidadeSobreTaxa.MESANO = Format(Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, "MM/yyyy")
            End If
            TabelaSobreTaxa = objRepositorioSobreTaxa.Select_3(objEntidadeSobreTaxa)

            If TabelaSobreTaxa.Count <> 0 Then

                ' StringItemsGrade is built as code?value$reference; per row, leaving out
                ' "$reference" when the reference is blank.
                StringItemsGrade = String.Empty
                If stringLocalProjeto.ToUpper = "API" Then
                    If dataTableCalcular.Rows.Count = 0 Then
                    Else

                        For Each razRow As DataRow In dataTableCalcular.Rows
                            StringItemsGrade = StringItemsGrade & razRow("1") & "?"
                            ' Values arrive as "1.234,56": dots are dropped and the comma becomes
                            ' a point, so Val reads 1234.56 whatever the culture.
                            StringItemsGrade = StringItemsGrade & Replace(Replace(razRow("2"), ".", ""), ",", ".")
                            If Len(Trim(razRow("3"))) > 0 Then
                                StringItemsGrade = StringItemsGrade & "$" & razRow("3") & ";"
                            Else
                                StringItemsGrade = StringItemsGrade & ";"
                            End If

                            DoubleValor = Val(Replace(Replace(razRow("2"), ".", ""), ",", "."))
                            ' DoubleValorItemGrade starts at 0 and adds RefazTotal for each row.
                            ' With no rows it stays 0, and no surcharge is posted.
                            DoubleValorItemGrade = DoubleValorItemGrade + RefazTotal(razRow("1"), DoubleValor, razRow("6"))

                        Next

                    End If

                ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                    ' FORM reads grid columns 0, 1, 2 and 5 for the code, value, reference and
                    ' third RefazTotal argument, matching columns "1", "2", "3" and "6" in API
                    ' mode.
                    With Me.frmVerifContaGBNovo.mfg_GradeItensTarifab
                        If .Rows > 0 Then

                            For IntegerCt = 0 To .Rows - 1
                                StringItemsGrade = StringItemsGrade & .get_TextMatrix(IntegerCt, 0) & "?"
                                StringItemsGrade = StringItemsGrade & Replace(Replace(.get_TextMatrix(IntegerCt, 1), ".", ""), ",", ".")
                                If Len(Trim(.get_TextMatrix(IntegerCt, 2))) > 0 Then
                                    StringItemsGrade = StringItemsGrade & "$" & .get_TextMatrix(IntegerCt, 2) & ";"
                                Else
                                    StringItemsGrade = StringItemsGrade & ";"
                                End If

                                DoubleValor = Val(Replace(Replace(.get_TextMatrix(IntegerCt, 1), ".", ""), ",", "."))
                                DoubleValorItemGrade = DoubleValorItemGrade + RefazTotal(.get_TextMatrix(IntegerCt, 0), DoubleValor, .get_TextMatrix(IntegerCt, 5))
                            Next
                        End If
                    End With
                End If

                For Each objSobreTaxa As entidadeSobreTaxa In TabelaSobreTaxa

                    DoubleValor = IIf(IsDBNull(objSobreTaxa.VALOR), 0, objSobreTaxa.VALOR)
                    ' A DBNull CODIGO becomes "0", which never has the 9070 prefix.
                    StringCodigo = IIf(IsDBNull(objSobreTaxa.CODIGO), 0, objSobreTaxa.CODIGO)
                    StringReferencia = Trim(IIf(IsDBNull(objSobreTaxa.REFERENCIA), "", objSobreTaxa.REFERENCIA))

                    ' A surcharge posts only if it is positive and no larger than the running
                    ' total. Codes starting 9070 are subtracted from both doubleTotalNota and the
                    ' running total, and others are added, so later surcharges are checked against
                    ' the new figure. With 100 available, a 9070 surcharge of 30 leaves 70, and a
                    ' following 80 is skipped.
                    If DoubleValor > 0 Then
                        If DoubleValorItemGrade > 0 Then
                            If DoubleValor <= DoubleValorItemGrade Then
                                AdicionaGridItem(StringCodigo, DoubleValor, StringReferencia, "S", "N")
                                If Mid(StringCodigo, 1, 4) = "9070" Then DoubleValor = DoubleValor * -1
                                doubleTotalNota = doubleTotalNota + DoubleValor
                                DoubleValorItemGrade = DoubleValorItemGrade + DoubleValor
                            End If
                        End If
                    End If

                    ' The key fields are set again for Update_1, and a blank reference is passed
                    ' as String.Empty.
                    objEntidadeSobreTaxa.ZONA = astrZona
                    objEntidadeSobreTaxa.LIVRO = astrLivro
                    objEntidadeSobreTaxa.CONTA = astrConta
                    objEntidadeSobreTaxa.CONS_ID = alngConsId
                    objEntidadeSobreTaxa.UNID_ID = alngUnidId
                    objEntidadeSobreTaxa.FLAG = "P"
                    objEntidadeSobreTaxa.CODIGO = StringCodigo
                    If Len(StringReferencia) > 0 Then
                        objEntidadeSobreTaxa.REFERENCIA = StringReferencia
                    Else
                        objEntidadeSobreTaxa.REFERENCIA = String.Empty
                    End If

                    If stringLocalProjeto.ToUpper = "API" Then
                        objEntidadeSobreTaxa.MESANO = Format(Me.dateFaturamento, "MM/yyyy")
                    ElseIf stringLocalProjeto.ToUpper = "FORM" Then
                        objEntidadeSobreTaxa.MESANO = Format(Me.frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value, "MM/yyyy")
                    End If

                    objRepositorioSobreTaxa.Update_1(objEntidadeSobreTaxa)

                Next

            End If

        Catch ex As Exception
        End Try

    End Sub

End Class
