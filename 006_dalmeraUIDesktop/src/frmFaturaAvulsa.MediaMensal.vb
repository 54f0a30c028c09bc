' Partial form code that derives figures for a one-off invoice from stored account data and writes
' the invoice's item lines into the GradeItensTarifab grid. MediaMensal averages an account's
' recorded monthly consumption. VerDelMultaJuro scans a text for marked segments and deletes the
' matching multa/juro records. arredondamento moves the invoice total to a .00 or .50 ending and
' carries the difference between invoices. CobrarSobreTaxa adds surcharge and ICMS lines and
' raises the running total. arredondamento and CobrarSobreTaxa share the idblTotalNota field;
' arredondamento overwrites it, so anything added to it before that call is lost. Each method
' swallows every exception in an empty Catch.
Imports dalmera.UI.Desktop.frmConsumo
Imports System
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Averages the most recent aintNMeses consumption columns, counting from CONSUMO11 downward.
    ''' With aintNMeses = 3 it reads CONSUMO11, 10 and 9. When the lookup finds no rows and both ids
    ''' are positive, it inserts a consumption record for the account instead and returns 0.
    ''' </summary>
    Private Function MediaMensal(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef aintNMeses As Short, Optional ByRef alngCons_id As Integer = 0, Optional ByRef alngUnid_id As Integer = 0) As Double
        Dim lintNConsumo As Short
        Dim ldblConsumo, ldbl11, ldbl10, ldbl9, ldbl8, ldbl7, ldbl6, ldbl5, ldbl4, ldbl3, ldbl2, ldbl1, ldbl0 As Double
        Dim lobj As Object
        Dim lEntidade As New entidadeConsumos
        Dim lRepositorio As New repositorioConsumos

        Try

            lintNConsumo = 0
            ldblConsumo = 0

            lEntidade.ZONA = astrZona
            lEntidade.LIVRO = astrLivro
            lEntidade.CONTA = astrConta
            ' Select_3 is looked up by zona, livro and conta only, so the optional ids play no
            ' part in this lookup.
            lobj = lRepositorio.Select_3(lEntidade)

            If lobj.Count > 0 Then

                For Each lEnt As entidadeConsumos In lobj
                    ' Each column becomes a number the same way: null or blank gives 0, and any
                    ' "*" is stripped before the implicit conversion to Double. So "*12" gives 12.
                    ' A value that still isn't numeric after this raises an error, and the Catch
                    ' below hides it.
                    ldbl11 = Replace(IIf(IsDBNull(lEnt.CONSUMO11), 0, IIf(Trim(lEnt.CONSUMO11) = "", 0, lEnt.CONSUMO11)), "*", "")
                    ldbl10 = Replace(IIf(IsDBNull(lEnt.CONSUMO10), 0, IIf(Trim(lEnt.CONSUMO10) = "", 0, lEnt.CONSUMO10)), "*", "")
                    ldbl9 = Replace(IIf(IsDBNull(lEnt.CONSUMO9), 0, IIf(Trim(lEnt.CONSUMO9) = "", 0, lEnt.CONSUMO9)), "*", "")
                    ldbl8 = Replace(IIf(IsDBNull(lEnt.CONSUMO8), 0, IIf(Trim(lEnt.CONSUMO8) = "", 0, lEnt.CONSUMO8)), "*", "")
                    ldbl7 = Replace(IIf(IsDBNull(lEnt.CONSUMO7), 0, IIf(Trim(lEnt.CONSUMO7) = "", 0, lEnt.CONSUMO7)), "*", "")
                    ldbl6 = Replace(IIf(IsDBNull(lEnt.CONSUMO6), 0, IIf(Trim(lEnt.CONSUMO6) = "", 0, lEnt.CONSUMO6)), "*", "")
                    ldbl5 = Replace(IIf(IsDBNull(lEnt.CONSUMO5), 0, IIf(Trim(lEnt.CONSUMO5) = "", 0, lEnt.CONSUMO5)), "*", "")
                    ldbl4 = Replace(IIf(IsDBNull(lEnt.CONSUMO4), 0, IIf(Trim(lEnt.CONSUMO4) = "", 0, lEnt.CONSUMO4)), "*", "")
                    ldbl3 = Replace(IIf(IsDBNull(lEnt.CONSUMO3), 0, IIf(Trim(lEnt.CONSUMO3) = "", 0, lEnt.CONSUMO3)), "*", "")
                    ldbl2 = Replace(IIf(IsDBNull(lEnt.CONSUMO2), 0, IIf(Trim(lEnt.CONSUMO2) = "", 0, lEnt.CONSUMO2)), "*", "")
                    ldbl1 = Replace(IIf(IsDBNull(lEnt.CONSUMO1), 0, IIf(Trim(lEnt.CONSUMO1) = "", 0, lEnt.CONSUMO1)), "*", "")
                    ldbl0 = Replace(IIf(IsDBNull(lEnt.CONSUMO0), 0, IIf(Trim(lEnt.CONSUMO0) = "", 0, lEnt.CONSUMO0)), "*", "")

                    ' Each month is added only when aintNMeses reaches its position and the column
                    ' is neither null nor blank. Missing months are left out of both the sum and
                    ' the count, so they don't drag the average toward zero.
                    If aintNMeses >= 1 Then
                        If Not IsDBNull(lEnt.CONSUMO11) And Trim(lEnt.CONSUMO11) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl11
                            ' The first counted month sets the count to 1 rather than adding to
                            ' it.
                            lintNConsumo = 1
                        End If
                    End If

                    If aintNMeses >= 2 Then
                        If Not IsDBNull(lEnt.CONSUMO10) And Trim(lEnt.CONSUMO10) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl10
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 3 Then
                        If Not IsDBNull(lEnt.CONSUMO9) And Trim(lEnt.CONSUMO9) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl9
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 4 Then
                        If Not IsDBNull(lEnt.CONSUMO8) And Trim(lEnt.CONSUMO8) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl8
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 5 Then
                        If Not IsDBNull(lEnt.CONSUMO7) And Trim(lEnt.CONSUMO7) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl7
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 6 Then
                        If Not IsDBNull(lEnt.CONSUMO6) And Trim(lEnt.CONSUMO6) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl6
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 7 Then
                        If Not IsDBNull(lEnt.CONSUMO5) And Trim(lEnt.CONSUMO5) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl5
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 8 Then
                        If Not IsDBNull(lEnt.CONSUMO4) And Trim(lEnt.CONSUMO4) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl4
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 9 Then
                        If Not IsDBNull(lEnt.CONSUMO3) And Trim(lEnt.CONSUMO3) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl3
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 10 Then
                        If Not IsDBNull(lEnt.CONSUMO2) And Trim(lEnt.CONSUMO2) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl2
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses >= 11 Then
                        If Not IsDBNull(lEnt.CONSUMO1) And Trim(lEnt.CONSUMO1) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl1
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    If aintNMeses = 12 Then
                        If Not IsDBNull(lEnt.CONSUMO0) And Trim(lEnt.CONSUMO0) <> "" Then
                            ldblConsumo = ldblConsumo + ldbl0
                            lintNConsumo = lintNConsumo + 1
                        End If
                    End If

                    ' Worked case with aintNMeses = 3 and values "30", "" and "*12": the sum is 42
                    ' from 2 months, giving 21. With no usable month the result is 0, which avoids
                    ' dividing by zero.
                    If lintNConsumo > 0 Then
                        ldblConsumo = ldblConsumo / lintNConsumo
                    Else
                        ldblConsumo = 0
                    End If

                    ' The result goes through Arredondar with 0 as its second argument. With
                    ' several rows the function keeps the value from the last pass.
                    MediaMensal = Arredondar(ldblConsumo, 0)

                Next
            Else
                MediaMensal = 0
                ' The insert needs both ids to be positive. With either id at its default of 0,
                ' nothing is written.
                If alngUnid_id > 0 And alngCons_id > 0 Then
                    lEntidade.ZONA = astrZona
                    lEntidade.LIVRO = astrLivro
                    lEntidade.CONTA = astrConta
                    lEntidade.UNID_ID = alngUnid_id
                    lEntidade.CONS_ID = alngCons_id
                    lInsert(lEntidade)

                End If
            End If

            ' A zero count forces 0 no matter what was assigned in the loop. If an exception ends
            ' the method early, the function returns whatever MediaMensal last held, or 0 if it
            ' was never set.
            If lintNConsumo = 0 Then
                Return 0
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Finds each segment of astrTexto that starts at the marker "9080000061" and ends at the next
    ''' ";". It reads an invoice number and a month/year from each one, and deletes the non-exempt
    ''' multa/juro record for that invoice when one exists.
    ''' </summary>
    Private Sub VerDelMultaJuro(ByVal astrTexto As String, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String)
        Dim lDt As New DataTable
        Dim lEntidade As New entidadeMultaJuros
        Dim lRepositorio As New repositorioMultaJuros
        Dim lint As Short
        Dim lintF As Short
        Dim lintI As Short
        Dim lintJ As Short
        Dim lstrV As String
        Dim lstrNumNF As String
        Dim ldblNumNF As Double
        Dim lstrMesAno As String

        Try
            lint = 1
            lint = InStr(lint, astrTexto, "9080000061")

            If lint > 0 Then
                Do Until lint > Len(astrTexto)

                    lint = InStr(lint, astrTexto, "9080000061")
                    If lint > 0 Then
                        lintI = InStr(lint, astrTexto, ";")
                        ' lstrV runs from the marker up to and including the next ";". If no ";"
                        ' follows, the length becomes zero or negative and Mid raises an error,
                        ' which the Catch turns into a silent end of the scan.
                        lstrV = Mid(astrTexto, lint, lintI - lint + 1)
                        lintJ = InStr(1, lstrV, "$")
                        lintF = InStr(1, lstrV, ";")
                        ' The text between "$" and ";" holds "Fatura", then the number, then seven
                        ' month/year characters. That is the same length as the mm/yyyy form used
                        ' in CobrarSobreTaxa. For "Fatura4567" plus those seven characters, NUMNF
                        ' becomes 4567.
                        lstrNumNF = Mid(lstrV, lintJ + 1, lintF - lintJ - 1)
                        lstrNumNF = Replace(lstrNumNF, "Fatura", "")
                        lstrMesAno = Microsoft.VisualBasic.Right(lstrNumNF, 7)
                        lstrNumNF = Microsoft.VisualBasic.Left(lstrNumNF, Len(lstrNumNF) - 7)
                        ' Val reads only the leading digits, so any non-numeric text left before
                        ' the month/year cuts the number short or gives 0.
                        ldblNumNF = Val(lstrNumNF)

                        lEntidade.ZONA = astrZona
                        lEntidade.LIVRO = astrLivro
                        lEntidade.CONTA = astrConta
                        lEntidade.NUMNF = ldblNumNF
                        lEntidade.MESANO = lstrMesAno
                        lEntidade.ISENTO = 0
                        ' The match is restricted to ISENTO = 0, so exempt records are never
                        ' counted or deleted here. SelectCount must return at least one row,
                        ' because Rows(0) is read directly.
                        lDt = lRepositorio.SelectCount(lEntidade)

                        If Convert.ToInt32(lDt.Rows(0).ItemArray(0).ToString()) > 0 Then
                            lDelete(lEntidade)
                        End If

                        ' The next search starts just past this segment's ";", so each segment is
                        ' handled once.
                        lint = lintI + 1
                    Else
                        lint = Len(astrTexto) + 1
                    End If

                Loop
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Moves valorTotal to end in .00 or .50 and keeps a per-unit carry, ARREDONDA_ANT, that is
    ''' read through Select_9 and written back through lUpdate. A unit with enough carry can round
    ''' up; otherwise it rounds down and the carry grows.
    ''' </summary>
    Private Sub arredondamento(valorTotal As Double, unid_id As Double)
        Dim lValor As Double
        Dim lArredondado As Double
        Dim lSelic As Double
        Dim lArredondaAnt As Double
        Dim objetoArredonda As Object
        Dim lEntidade As New entidadeUCFaturamento
        Dim lRepositorio As New repositorioUCFaturamento

        Try
            ' lSelic is the cents part, taken from the last two characters of the "standard"
            ' format. For 123.37 the characters are "37", so lSelic is 0.37.
            lSelic = CDbl(Microsoft.VisualBasic.Right(VB6.Format(valorTotal, "standard"), 2)) / 100
            lEntidade.UNID_ID = unid_id
            objetoArredonda = lRepositorio.Select_9(lEntidade)

            If objetoArredonda.count > 0 Then

                ' If several rows come back, only the last row's ARREDONDA sets the carry.
                For Each lent_ As entidadeUCFaturamento In objetoArredonda
                    If IsDBNull(lent_.ARREDONDA) Or Trim(lent_.ARREDONDA) = "" Then
                        lArredondaAnt = 0
                    Else
                        lArredondaAnt = lent_.ARREDONDA
                    End If
                Next
            End If

            If lSelic <> 0.5 And lSelic <> 0 Then
                If lSelic > 0 And lSelic < 0.5 Then
                    ' With no carry, cents below .50 are dropped. 123.37 becomes 123.00, the line
                    ' amount is -0.37 and the carry becomes 0.37.
                    If lArredondaAnt = 0 Then
                        lValor = valorTotal - lSelic
                        lArredondado = lSelic * (-1)
                        lArredondaAnt = (lArredondaAnt + lArredondado) * (-1)
                    Else
                        ' With a carry of 0.37 and cents of 0.20, the 0.30 needed to reach .50
                        ' fits. The total rises to .50 and the carry falls to 0.07. When it
                        ' doesn't fit, the value is rounded down and the carry grows by the cents.
                        If (0.5 - lSelic) <= lArredondaAnt Then
                            lValor = valorTotal + (0.5 - lSelic) 'fecha a nota
                            lArredondado = 0.5 - lSelic
                            lArredondaAnt = lArredondaAnt - lArredondado
                        Else
                            lValor = valorTotal - lSelic
                            lArredondado = lSelic * (-1)
                            lArredondaAnt = lArredondaAnt + (lArredondado * (-1))
                        End If
                    End If
                ElseIf lSelic > 0.5 Then
                    ' Cents above .50 drop back to .50 when there is no carry. For cents of 0.80
                    ' the line amount is -0.30 and the carry is 0.30.
                    If lArredondaAnt = 0 Then
                        lValor = valorTotal - lSelic + 0.5
                        lArredondado = (lSelic - 0.5) * (-1)
                        lArredondaAnt = (lArredondaAnt + lArredondado) * (-1)
                    Else
                        'valor cheio
                        If (1 - lSelic) <= lArredondaAnt Then
                            lValor = valorTotal + (1 - lSelic)
                            lArredondado = 1 - lSelic
                            lArredondaAnt = lArredondaAnt - lArredondado
                        Else
                            lValor = valorTotal - lSelic + 0.5
                            lArredondado = (lSelic - 0.5) * (-1)
                            lArredondaAnt = lArredondaAnt + (lArredondado * (-1))
                        End If
                    End If
                End If
            Else
                ' Totals already ending in .00 or .50 stay unchanged, and the carry read from the
                ' record is written back as it is.
                lValor = valorTotal
                lArredondado = 0
            End If

            ' A rounding line goes into the grid only when there is a non-zero adjustment. Column
            ' 0 holds the item code, column 1 the formatted amount and column 2 the description.
            If lArredondado <> 0 Then
                Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
                Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 0) = "0302990041"
                Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 1) = VB6.Format(lArredondado, "standard")
                Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 2) = ""
            End If


            ' This replaces idblTotalNota instead of adding to it.
            idblTotalNota = lValor

            ' The Double is turned into a string, and any comma decimal separator is changed to a
            ' dot before the update.
            lEntidade.ARREDONDA_ANT = Replace(lArredondaAnt, ",", ".")
            lEntidade.UNID_ID = unid_id
            lUpdate(lEntidade)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks up surcharge records for the account in the month chosen in DTPFaturamento. For each
    ''' one it grosses the value up for ICMS at adblaliqICMS, adds two grid lines and raises
    ''' idblTotalNota. It then sets the record's FLAG and saves it through lUpdate.
    ''' </summary>
    Private Sub CobrarSobreTaxa(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef adblaliqICMS As Double)
        Dim lEntidadeSobreTaxa As New entidadeSobreTaxa
        Dim lRepositorioSobreTaxa As New repositorioSobreTaxa
        Dim objeto As Object
        Dim ldblValor As Double
        Dim lstrReferencia As String
        Dim ldblValorTotal As Double

        Try
            lEntidadeSobreTaxa.ZONA = astrZona
            lEntidadeSobreTaxa.LIVRO = astrLivro
            lEntidadeSobreTaxa.CONTA = astrConta
            lEntidadeSobreTaxa.MESANO = VB6.Format(DTPFaturamento.Value, "mm/yyyy")
            objeto = lRepositorioSobreTaxa.Select_2(lEntidadeSobreTaxa)

            If objeto.Count > 0 Then
                For Each lEnt As entidadeSobreTaxa In objeto
                    ldblValor = IIf(IsDBNull(lEnt.VALOR), 0, lEnt.VALOR)
                    lstrReferencia = IIf(IsDBNull(lEnt.REFERENCIA), "", lEnt.REFERENCIA)

                    ' The ICMS is calculated on top of the value, as value × rate / (100 − rate).
                    ' With a value of 100 and a rate of 18 that is 100 × 18 / 82 ≈ 21.95, passed
                    ' through Arredondar with 2, so the line total is about 121.95. These fields
                    ' are overwritten on each pass, so with several rows the last row's figures
                    ' remain.
                    idblValorIcmsST = Arredondar(ldblValor * (adblaliqICMS / (100 - adblaliqICMS)), 2)
                    idblTotalBICMSST = ldblValor
                    ldblValorTotal = ldblValor + idblValorIcmsST

                    ' The first line carries value plus ICMS and the reference text. The second
                    ' line carries the ICMS alone with an empty description.
                    Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
                    Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 0) = "0302990009"
                    Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 1) = ldblValorTotal
                    Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 2) = "ACR.RACION.(DECISÃO JUDICIAL)" & lstrReferencia


                    Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
                    Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 0) = "0302990010"
                    Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 1) = idblValorIcmsST
                    Me.GradeItensTarifab.TextMatrix(Me.GradeItensTarifab.Rows - 1, 2) = ""
                    ' With a rate of 0 the ICMS is 0, so both branches add the same amount.
                    If adblaliqICMS = 0 Then
                        idblTotalNota = idblTotalNota + ldblValor
                    Else
                        idblTotalNota = idblTotalNota + ldblValorTotal
                    End If


                    ' FLAG is given with its single quotes as part of the string. The keys and
                    ' MESANO are set again from the same inputs before each update.
                    lEntidadeSobreTaxa.FLAG = "'P'"
                    lEntidadeSobreTaxa.ZONA = astrZona
                    lEntidadeSobreTaxa.LIVRO = astrLivro
                    lEntidadeSobreTaxa.CONTA = astrConta
                    lEntidadeSobreTaxa.MESANO = VB6.Format(DTPFaturamento.Value, "mm/yyyy")
                    lUpdate(lEntidadeSobreTaxa)


                Next
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
