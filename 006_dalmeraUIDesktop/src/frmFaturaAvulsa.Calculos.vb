' Computes the tax and total lines of a standalone invoice on this form: consumption from meter
' readings, ICMS, PIS and COFINS amounts, and the CFOP for a consumer class. The routines read and
' update form-level fields such as idblTotalNota, idblBaseIcms and the two ICMS bases, and append
' code/value rows to GradeItensTarifab. CalcICMS sets idblBaseIcms and adds ICMS to idblTotalNota,
' and CalcPisCon then reads both, so CalcICMS must run first for CalcPisCon to see the current
' base. RefazTotal turns item codes, including those two routines write, into the amounts that
' count toward the invoice total. Every routine swallows its errors, leaving totals as far as they
' got.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Math
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads each tariff returned by repositorioTarifagrbp.Select for an empty entidadeTarifagrbp
    ''' into GradeTarifa, one grid row per tariff, with type, code, range and value in columns 1 to
    ''' 4; column 0 is left untouched.
    ''' </summary>
    Private Sub MontaTabTarifa()
        Dim adoRegistro As Object
        Dim clsTarifas As New entidadeTarifagrbp

        Dim clsBD As New repositorioTarifagrbp
        Try

            SetAvisos("Preparando as tarifas para cálculo...")

            ' The result is held as Object, so Count and the For Each below are resolved at run
            ' time.
            adoRegistro = clsBD.Select(clsTarifas)
            ' With no records the grid keeps whatever rows it already had; it is cleared only when
            ' there is something to load.
            If adoRegistro.Count > 0 Then
                Me.GradeTarifa.Rows = 0

                For Each tarifas As entidadeTarifagrbp In adoRegistro
                    Me.GradeTarifa.Rows = Me.GradeTarifa.Rows + 1
                    Me.GradeTarifa.set_TextMatrix(Me.GradeTarifa.Rows - 1, 1, tarifas.TIPO)
                    Me.GradeTarifa.set_TextMatrix(Me.GradeTarifa.Rows - 1, 2, tarifas.CODIGO)
                    Me.GradeTarifa.set_TextMatrix(Me.GradeTarifa.Rows - 1, 3, tarifas.FAIXA)
                    Me.GradeTarifa.set_TextMatrix(Me.GradeTarifa.Rows - 1, 4, tarifas.VALORTA)
                    ' Lets the form repaint while a long tariff list is loading.
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If
        Catch ex As Exception

            ' Any failure, a late-bound call included, leaves the grid partly filled and shows no
            ' message.
            Exit Sub
        End Try


    End Sub

    ''' <summary>
    ''' Returns the part of an item's value that counts toward the invoice total, chosen by its item
    ''' code; a code matching none of the tests returns 0, the default of Double. Codes 0302020029
    ''' and 0302020030 are the amounts CalcPisCon writes, and 0302030009 and 0302030010 the amounts
    ''' CalcICMS writes.
    ''' </summary>
    Private Function RefazTotal(ByVal astrTexto As String, ByVal adblValor As Double) As Double
        Try

            'QUANDO FOR MULTA ENTÃO PASSA O SEU VALOR, APENAS PARA SOMAR NO TOTAL DA NOTA
            If astrTexto = "0302020029" Then RefazTotal = adblValor
            If astrTexto = "0302020030" Then RefazTotal = adblValor
            If astrTexto = "0301000003" Then RefazTotal = adblValor
            If astrTexto = "0302030009" Then RefazTotal = adblValor
            If astrTexto = "0302030010" Then RefazTotal = adblValor
            ' Matches any code that starts with 030202009, for example 0302020091.
            If Microsoft.VisualBasic.Left(astrTexto, 9) = "030202009" Then RefazTotal = adblValor

            If astrTexto = "0302020012" Then RefazTotal = adblValor

            ' The ICMS ST value held by the form is taken off this item; for example 80 with
            ' idblValorIcmsST 5 returns 75.
            If astrTexto = "0302990009" Then RefazTotal = adblValor - idblValorIcmsST

            'SOMA O VALOR DOS PAGAMENTO NO FUTURO DE SOMAR NO TOTAL
            If Microsoft.VisualBasic.Left(astrTexto, 1) = "9" And Microsoft.VisualBasic.Left(astrTexto, 4) <> "9070" And Microsoft.VisualBasic.Left(astrTexto, 4) <> "9090" And Microsoft.VisualBasic.Left(astrTexto, 4) <> "9041" Then
                ' Codes starting with 9 count at face value, except 9070, which is negated below,
                ' and 9090 and 9041, which stay at 0.
                RefazTotal = adblValor
            End If

            ' Example: a 9070 code with 12.50 returns -12.50, so the item reduces the total.
            If Microsoft.VisualBasic.Left(astrTexto, 4) = "9070" Then RefazTotal = -adblValor


            adblValor = 0


        Catch ex As Exception

            ' On an error the function returns whatever was assigned so far, or 0.
            Exit Function
        End Try


    End Function

    ''' <summary>
    ''' Adds a trace line to the Lixo list only while istrCTRLFalc is "S"; otherwise the call does
    ''' nothing. Declared without a return type, it returns Nothing.
    ''' </summary>
    Private Function SetLixo(ByRef astrTexto As String)
        Try
            If istrCTRLFalc = "S" Then
                Lixo.Items.Add(astrTexto)
                System.Windows.Forms.Application.DoEvents()
            End If

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The text argument is not used; the call only lets pending window messages run so the form
    ''' stays responsive between steps.
    ''' </summary>
    Private Function SetAvisos(ByRef astrTexto As String)
        Try


            System.Windows.Forms.Application.DoEvents()


        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Computes PIS and COFINS, appends six grid rows (amount, rate and base for each), then resets
    ''' idblTotalNota and ends with a row carrying the new total. idblBaseIcms comes from CalcICMS,
    ''' so that must have run first for the ICMS-based branch to apply. Rates are percentages: base
    ''' 100 at 1.65 gives 1.65.
    ''' </summary>
    Private Function CalcPisCon(ByRef uf As String, ByRef c As String)
        Try
            Dim auxpisFatura As Double
            Dim pisconfins As Double

            ' The existing base is kept when the state is GO with a class starting with 9 and not
            ' ending in 1 or 7, or when there is no ICMS base; otherwise both bases become the
            ' ICMS base. And and Or here evaluate every operand.
            If (uf = "GO" And Microsoft.VisualBasic.Left(c, 1) = "9" And Microsoft.VisualBasic.Right(c, 1) <> "1" And Microsoft.VisualBasic.Right(c, 1) <> "7") Or idblBaseIcms = 0 Then
                idblTotalBPis = Arredondar(idblTotalBPis, 2)
                idblTotalBCof = Arredondar(idblTotalBPis, 2)
                pisconfins = Arredondar(idblTotalBPis * (idblAliqPIS / 100), 2)
                auxpisFatura = Arredondar(idblTotalBCof * (idblAliqCOF / 100), 2)
            Else
                idblTotalBCof = idblBaseIcms
                idblTotalBPis = idblBaseIcms
                pisconfins = Arredondar(idblBaseIcms * (idblAliqPIS / 100), 2)
                auxpisFatura = Arredondar(idblBaseIcms * (idblAliqCOF / 100), 2)
            End If
            ' Each block adds one row: item code in column 0, value in column 1, empty column 2.
            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302020029")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, pisconfins)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302990303")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, idblAliqPIS)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302020033")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, idblTotalBPis)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302020030")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, auxpisFatura)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302990304")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, idblAliqCOF)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302020034")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, idblTotalBCof)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")


            Dim auxPisFat As Double


            ' The same GO class test as above, without the zero-base alternative.
            If (uf = "GO" And Microsoft.VisualBasic.Left(c, 1) = "9" And Microsoft.VisualBasic.Right(c, 1) <> "1" And Microsoft.VisualBasic.Right(c, 1) <> "7") Then

                ' This branch drives the total to the PIS base. Example: total 150, PIS 1.65,
                ' COFINS 7.60 and base 100 give auxPisFat 59.25 and a new total of 150 - 59.25 +
                ' 1.65 + 7.60 = 100.
                auxPisFat = Arredondar(idblTotalNota + auxpisFatura + pisconfins - idblTotalBPis, 2)
                idblTotalNota = idblTotalNota + (auxPisFat * -1) + pisconfins + auxpisFatura
            Else
                If idblBaseIcms > 0 Then
                    ' auxPisFat is the excess of the total over the ICMS base; total 120 and base
                    ' 110 give 10.
                    auxPisFat = Arredondar(idblTotalNota - idblBaseIcms, 2)
                Else
                    auxPisFat = 0
                    ' With no ICMS base the two taxes are simply added to the total, and auxPisFat
                    ' stays 0, so the adjustment below changes nothing.
                    idblTotalNota = Arredondar(idblTotalNota + pisconfins + auxpisFatura, 2)
                End If

                ' Outside GO, a class starting with 9 and not ending in 1 or 7 keeps the total as
                ' it is.
                If Microsoft.VisualBasic.Left(c, 1) = "9" And Microsoft.VisualBasic.Right(c, 1) <> "1" And Microsoft.VisualBasic.Right(c, 1) <> "7" Then
                    idblTotalNota = idblTotalNota
                Else
                    If auxPisFat <> 0 Then
                        ' Subtracting the excess sets the total to the ICMS base: 120 - 10 = 110.
                        idblTotalNota = idblTotalNota + (auxPisFat * -1)
                    End If
                End If

            End If


            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302020009")
            ' CStr follows the current culture, so a decimal comma is turned into a dot; the third
            ' column of this row is not set.
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, Replace(CStr(idblTotalNota), ",", "."))

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Computes ICMS on the two bases held by the form, idblTotalBICMS and idblTotalBICMS1, writes
    ''' eight grid rows and adds the combined ICMS to idblTotalNota. For classes 9 and 5 the
    ''' consumption is compared with a limit (iintLimRes or iintLimRur); at or above it the second
    ''' base gets its own rate in auxliminar and amount in vlicmsRes, below it only the first base
    ''' is taxed. It also sets idblBaseIcms, idblValorIcms and auxICMSbxRenda.
    ''' </summary>
    Private Function CalcICMS(ByRef astrUf As String, ByRef adblConsumo As Double, ByRef adblAliquota As Double, ByRef astrIERural As String, ByRef astrClasse As String, ByRef adblconsumoLid As Double, ByRef astrFase As String)
        Try
            Dim auxTotalBICMS As Double
            Dim auxTotalBICMS1 As Double

            ' Local copies let the BELVARIA rules change the base written to the grid without
            ' touching the instance totals, except where those are zeroed explicitly.
            If istrSigla <> "BELVARIA" Then
                auxTotalBICMS = idblTotalBICMS
                auxTotalBICMS1 = idblTotalBICMS1
            Else

                ' For BELVARIA, classes 9 and 5 with a read consumption up to 50, or any exempt
                ' consumer, lose both ICMS bases. The instance totals are zeroed too, so
                ' idblBaseIcms becomes 0 below.
                If (adblconsumoLid <= 50 And (CDbl(Microsoft.VisualBasic.Left(astrClasse, 1)) = 9 Or CDbl(Microsoft.VisualBasic.Left(astrClasse, 1)) = 5)) Or strIsentoICMS = "S" Then
                    auxTotalBICMS = 0
                    auxTotalBICMS1 = 0
                    idblTotalBICMS = 0
                    idblTotalBICMS1 = 0
                Else
                    auxTotalBICMS = idblTotalBICMS
                    auxTotalBICMS1 = idblTotalBICMS1
                End If

            End If

            Dim pa As Double
            ' vlicmsRes and auxliminar stay 0 unless a split-base path below sets them.
            Dim vlicmsRes As Double = 0
            pa = 0

            Dim auxAliquotaLix As Double = 0
            Dim auxliminar As Double = 0

            ' CDbl of the first class character throws for an empty or non-numeric class; the
            ' catch then ends the routine before any row is written or the total changes.
            If CDbl(Microsoft.VisualBasic.Left(astrClasse, 1)) = 9 Then
                If astrUf = "RS" Then
                    ' For RS the rate depends on the actual consumption and applies once to the
                    ' sum of both bases: bases 200 and 100 at 25 give 75.
                    auxAliquotaLix = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS)
                    pa = Arredondar((auxTotalBICMS + auxTotalBICMS1) * (auxAliquotaLix / 100), 2)
                Else

                    ' From the limit up, the tax is split between the two bases.
                    If adblConsumo >= iintLimRes Then
                        If (astrUf = "GO") Then
                            ' For GO the second base uses the rate at the limit consumption and
                            ' the first base the rate at the actual consumption; the other states
                            ' below take the opposite pairing. Example: bases 200 and 100, rate 25
                            ' at actual and 12 at limit give pa 50 and vlicmsRes 12 in GO.
                            auxliminar = Aliquota_ICMS(astrUf, iintLimRes, astrClasse, DTPFaturamento.Value, strIsentoICMS, astrFase)
                            vlicmsRes = Arredondar(auxTotalBICMS1 * (auxliminar / 100), 2)
                            auxAliquotaLix = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS, astrFase)
                            pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
                        Else
                            auxliminar = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS)
                            vlicmsRes = Arredondar(auxTotalBICMS1 * (auxliminar / 100), 2)
                            auxAliquotaLix = Aliquota_ICMS(astrUf, iintLimRes, astrClasse, DTPFaturamento.Value, strIsentoICMS)
                            pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
                        End If
                    Else
                        auxAliquotaLix = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS, astrFase)
                        pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
                    End If

                    ' This override runs after the split above, so for BELVARIA it replaces pa
                    ' while any vlicmsRes already computed is kept; phase M keeps the rate from
                    ' Aliquota_ICMS.
                    If istrSigla = "BELVARIA" Then
                        'SOMENTE PARA BELVARIA, LIMINAR SERA 29% TANTO NORMAL OU IMPOSTO RETIDO, CONFIRMADO EM 23122020
                        If astrFase <> "M" Then
                            If adblConsumo > 50 Then
                                ' Example: base 200 gives pa 58.
                                auxAliquotaLix = 29
                                pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
                            Else
                                auxAliquotaLix = 0
                                pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
                            End If
                        End If
                    End If
                End If
            ElseIf CDbl(Microsoft.VisualBasic.Left(astrClasse, 1)) = 5 Then

                ' The rural class mirrors the residential split with iintLimRur, except that GO
                ' taxes both bases together at one rate and leaves the second-base values at 0.
                If adblConsumo >= iintLimRur Then
                    If (astrUf = "GO") Then
                        auxliminar = 0
                        vlicmsRes = 0
                        auxAliquotaLix = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS, astrIERural)
                        pa = Arredondar((auxTotalBICMS + auxTotalBICMS1) * (auxAliquotaLix / 100), 2)
                    Else
                        auxliminar = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS, astrIERural)
                        vlicmsRes = Arredondar(auxTotalBICMS1 * (auxliminar / 100), 2)
                        auxAliquotaLix = Aliquota_ICMS(astrUf, iintLimRur, astrClasse, DTPFaturamento.Value, strIsentoICMS, astrIERural)
                        pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
                    End If
                Else
                    auxAliquotaLix = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS, astrIERural)
                    pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
                End If
            Else
                ' Any other class is taxed on the first base only, at the rate for the actual
                ' consumption.
                auxAliquotaLix = Aliquota_ICMS(astrUf, adblConsumo, astrClasse, DTPFaturamento.Value, strIsentoICMS)
                pa = Arredondar(auxTotalBICMS * (auxAliquotaLix / 100), 2)
            End If
            ' Only the reported rate is cleared here; the bases were already zeroed at the start
            ' for this case, so pa is 0 as well.
            If istrSigla = "BELVARIA" Then
                If adblconsumoLid <= 50 And (CDbl(Microsoft.VisualBasic.Left(astrClasse, 1)) = 9 Or CDbl(Microsoft.VisualBasic.Left(astrClasse, 1)) = 5) Then
                    auxAliquotaLix = 0
                End If
            End If

            Dim vlICMS As Double
            vlICMS = Arredondar(pa, 2)

            ' Uses the instance totals, not the local copies, so the BELVARIA ST additions below
            ' do not reach idblBaseIcms, which CalcPisCon reads.
            idblBaseIcms = Arredondar(idblTotalBICMS + idblTotalBICMS1, 2)

            '21/05/2020
            'PARA O CASO BELVARIA, idblTotalBICMS É SOMENTE O CONSUMO, NÃO INCLUSO A MULTA, DESCONTO E OUTROS LANÇAMENTOS, SEMDO ASSIM, VOU USAR O TOTAL VALOR COSUMO COM ICMS PARA O VALOR DO ICMS 
            'REMOVO A ALIQUOTA E INFO BELVARIA PARA SOMAR COM A BC
            If istrSigla = "BELVARIA" Then
                ' For BELVARIA the ST base and ST value are folded into the reported base and the
                ' ICMS value.
                auxTotalBICMS = auxTotalBICMS + idblTotalBICMSST + idblValorIcmsST
                vlICMS = vlICMS + idblValorIcmsST
            End If

            ' Negative bases are written as 0 in the base rows, while the ICMS amounts keep the
            ' values as computed; for BELVARIA the ST additions reach this row but not the rate
            ' calculation above.
            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030001")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, IIf(auxTotalBICMS < 0, 0, auxTotalBICMS))
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            ' This value is replaced by the combined total a few lines below.
            idblValorIcms = vlICMS
            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030009")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, vlICMS)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030002")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, auxAliquotaLix)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030003")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, IIf(auxTotalBICMS1 < 0, 0, auxTotalBICMS1))
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Dim auxTotVICMSBX As Double
            ' Combined ICMS of both bases; with pa 50 and vlicmsRes 12 this is 62, the amount
            ' idblValorIcms, auxICMSbxRenda and idblTotalNota all receive.
            auxTotVICMSBX = Arredondar(vlICMS + vlicmsRes, 2)
            idblValorIcms = auxTotVICMSBX

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030010")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, vlicmsRes)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030013")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, auxliminar)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030015")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, IIf(auxTotalBICMS < 0, 0, auxTotalBICMS) + IIf(auxTotalBICMS1 < 0, 0, auxTotalBICMS1))
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            Me.GradeItensTarifab.Rows = Me.GradeItensTarifab.Rows + 1
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 0, "0302030014")
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 1, vlICMS + vlicmsRes)
            Me.GradeItensTarifab.set_TextMatrix(Me.GradeItensTarifab.Rows - 1, 2, "")

            auxICMSbxRenda = Arredondar(vlICMS + vlicmsRes, 2)
            ' The note total grows by the ICMS each time, so calling CalcICMS twice adds it twice.
            idblTotalNota = Arredondar(idblTotalNota + auxTotVICMSBX, 2)


        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Returns the consumption for a reading as a whole number, or the value from MediaMensal when
    ''' aintGeraMedia is 1. The residue is added to the reading difference before the constant is
    ''' applied, then the result is rounded to zero decimals: previous 1200, current 1250, residue
    ''' 0.4 and constant 2 give (50 + 0.4) * 2 = 100.8, returned as 101.
    ''' </summary>
    Private Function CalConsumoN(ByRef adblLeiAnt As Double, ByRef adblLeitAtual As Double, ByRef adblConstante As Double, ByRef aintGeraMedia As Short, ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, adblResiduo As Double) As Integer
        Try
            'ESTA ROTINA RETORNA O CONSUMO PARA CLIENTES NORMAIS, ALTOS CONSUMOS E GRANDES CONSUMO -> NASC/DES
            '                                                         -> NASCDES <> "NASCIMENTO" AND NASCDES <> "DESATIVADO"

            Dim vllng As Integer
            Dim leiatualCoerente As Double
            If aintGeraMedia <> 1 Then
                ' A negative current reading gives consumption 0.
                If adblLeitAtual >= 0 Then
                    If adblLeitAtual - adblLeiAnt < 0 Then
                        ' The number of digits in the previous reading's whole part sets the register
                        ' size for rollover. Example: previous 9950 or 9950,5 (4 digits), current 30
                        ' gives 9999 + 30 + 1 = 10030, so consumption is 80 before residue and constant.
                        ' Outside 3 to 9 digits no case matches and the corrected reading stays 0.
                        Select Case Len(CStr(Int(adblLeiAnt)))
                            Case 3
                                leiatualCoerente = CDbl(999) + adblLeitAtual + 1
                            Case 4
                                leiatualCoerente = CDbl(9999) + adblLeitAtual + 1
                            Case 5
                                leiatualCoerente = CDbl(99999) + adblLeitAtual + 1
                            Case 6
                                leiatualCoerente = CDbl(999999) + adblLeitAtual + 1
                            Case 7
                                leiatualCoerente = CDbl(9999999) + adblLeitAtual + 1
                            Case 8
                                leiatualCoerente = CDbl(99999999) + adblLeitAtual + 1
                            Case 9
                                leiatualCoerente = CDbl(999999999) + adblLeitAtual + 1
                        End Select
                    Else
                        leiatualCoerente = adblLeitAtual
                    End If

                    ' A result beyond the Integer range makes CInt throw, and the function then
                    ' returns 0.
                    vllng = CInt(Arredondar(((leiatualCoerente - adblLeiAnt) + adblResiduo) * adblConstante, 0))
                Else
                    vllng = 0
                End If
            Else
                vllng = MediaMensal(astrZona, astrLivro, astrConta, 3, 0, 0)
            End If

            CalConsumoN = vllng
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same rollover rule as CalConsumoN, but with no residue, no rounding and no check for a
    ''' negative current reading, returning the raw Double. Example: previous 950, current 20 give
    ''' 999 + 20 + 1 - 950 = 70, times the constant.
    ''' </summary>
    Function CalConsumoR(ByRef adblLeitAnt As Double, ByRef adblLeitAtual As Double, ByRef adblConstante As Double) As Double
        Try
            'ESTA ROTINA RETORNA O CONSUMO PARA CLIENTES NORMAIS, ALTOS CONSUMOS E GRANDES CONSUMO -> NASC/DES
            '                                                         -> NASCDES <> "NASCIMENTO" AND NASCDES <> "DESATIVADO"

            Dim leiatualCoerente As Double
            If adblLeitAtual - adblLeitAnt < 0 Then
                ' With fewer than 3 or more than 9 digits the corrected reading stays 0, so
                ' previous 50 and current 10 return -50 times the constant.
                Select Case Len(CStr(Int(adblLeitAnt)))
                    Case 3
                        leiatualCoerente = CDbl(999) + adblLeitAtual + 1
                    Case 4
                        leiatualCoerente = CDbl(9999) + adblLeitAtual + 1
                    Case 5
                        leiatualCoerente = CDbl(99999) + adblLeitAtual + 1
                    Case 6
                        leiatualCoerente = CDbl(999999) + adblLeitAtual + 1
                    Case 7
                        leiatualCoerente = CDbl(9999999) + adblLeitAtual + 1
                    Case 8
                        leiatualCoerente = CDbl(99999999) + adblLeitAtual + 1
                    Case 9
                        leiatualCoerente = CDbl(999999999) + adblLeitAtual + 1
                End Select
            Else
                leiatualCoerente = adblLeitAtual
            End If

            CalConsumoR = (((leiatualCoerente - adblLeitAnt) * adblConstante))

        Catch ex As Exception

        End Try
    End Function


    ''' <summary>
    ''' Maps the first character of the class to a CFOP code; class 4 is refined by its first two
    ''' characters, 42 and 43 getting their own codes and any other 4x keeping 5.253.
    ''' </summary>
    Private Function CalcularCFOP(ByRef astrClasse As String) As String
        Try
            Dim cfop As String

            ' 1 RESIDENCIAL
            ' 2 COMERCIAL
            ' 3 INDUSTRIAL
            ' BAIXA RENDA - 43 = COM ICMS
            ' 4 BAIXA RENDA - 42 = SEM ICMS - UNIFICADO OUTROS LANÇAMENTOS
            ' 5 CORPORATIVO 
            ' 6 VENDA EQUIPAMENTOS
            ' 7 IRRIGAÇÃO
            Dim digito As String = Mid(astrClasse, 1, 1)

            ' The string is compared with numbers, so it is converted; an empty or non-numeric
            ' class throws and the catch returns Nothing.
            If digito = 0 Or digito = 1 Or digito = 2 Or digito = 3 Then
                cfop = "5.252"
            ElseIf digito = 5 Then
                cfop = "5.256"
            ElseIf digito = 6 Or digito = 7 Or digito = 8 Or digito = 9 Then
                cfop = "5.258"
            ElseIf digito = 4 Then
                cfop = "5.253"
                ' A one-character class "4" yields just "4" here and keeps 5.253.
                If Mid(astrClasse, 1, 2) = 42 Then
                    cfop = "5.254"
                ElseIf Mid(astrClasse, 1, 2) = 43 Then
                    cfop = "5.255"
                End If
            End If

            Return cfop

        Catch ex As Exception

        End Try
    End Function

End Class
