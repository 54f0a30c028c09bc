' Computes the public-lighting charge for a standalone invoice and decides whether a consumer unit
' qualifies for a low-income class. The two charge routines derive a class code from the unit's
' class string and read tariff rows from repositorioIluminacaoPublica. They add at most one item
' row with code 0301000003 to GradeItensTarifab and add the same amount to the form-level total
' idblTotalNota. isBaixaRenda chains the helper checks below, each of which looks up records by
' zone, book and account. Those helpers swallow their own exceptions and fall back to their return
' type's default, so a failed lookup reaches the caller as False, 0 or Nothing.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmFaturaAvulsa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Errors are shown in a message box and not passed on, so the caller cannot tell a failure
    ''' from a zero charge.
    ''' </summary>
    Private Sub CalcIlumBELVARIA(ByRef aintCidade As Short, ByRef astrClas As String, ByRef adblConsumo As Double, Optional ByRef Zona As String = "", Optional ByRef Livro As String = "", Optional ByRef Conta As String = "")
        Try
            Dim lmatIlum As New entidadeIluminacaoPublica, lobjSelect_1 As Object, larrIlum As entidadeIluminacaoPublica, larrIlumInd As entidadeIluminacaoPublica
            Dim lstrTIPO As String, lstrClasseAux As String, lintClasse As Short, ldblVALOR As Double, ldblTotal As Double, ldblUltConsumo As Double
            Dim lobjRepIlum As New repositorioIluminacaoPublica

            ' For city 2 the charge uses the stored consumption from getUltConsumo, not the
            ' adblConsumo argument. Zona, Livro and Conta therefore matter only for that city.
            If aintCidade = 2 Then
                ldblUltConsumo = getUltConsumo(Zona, Livro, Conta)
            Else
                ldblUltConsumo = adblConsumo
            End If

            ' The class becomes a number. "61..." yields 61 and "23..." yields 2. The comparison
            ' with 6 converts the first character to a number, so a non-digit or empty class
            ' raises a conversion error, which the Catch reports.
            lstrClasseAux = Mid(astrClas, 1, 2)

            If Mid(lstrClasseAux, 1, 1) = 6 Then
                lintClasse = Val(lstrClasseAux)
            Else
                lintClasse = Val(Mid(lstrClasseAux, 1, 1))
            End If

            lmatIlum.CIDADE = aintCidade
            lmatIlum.CLASSE = lintClasse

            lobjSelect_1 = lobjRepIlum.Select_1(lmatIlum)

            ' Each row overwrites ldblTotal, so the last row returned decides the charge. A row
            ' whose type is neither P nor F keeps the previous row's value.
            If lobjSelect_1.Count > 0 Then
                For Each larrIlumInd In lobjSelect_1
                    larrIlum = larrIlumInd
                    lstrTIPO = IIf(IsDBNull(larrIlum.TIPO), "F", larrIlum.TIPO)
                    ldblVALOR = IIf(IsDBNull(larrIlum.VALOR), 0, larrIlum.VALOR)

                    ' A "P" row is a percentage of consumption, capped at FAIXA_FIM. With VALOR 10
                    ' and FAIXA_FIM 100, a consumption of 150 gives 100 * 0.10 = 10.00 and a
                    ' consumption of 50 gives 5.00.
                    If UCase(lstrTIPO) = "P" Then
                        If ldblUltConsumo > larrIlum.FAIXA_FIM Then
                            ldblTotal = Arredondar(larrIlum.FAIXA_FIM * (ldblVALOR / 100), 2)
                        Else
                            ldblTotal = Arredondar((ldblUltConsumo * (ldblVALOR / 100)), 2)
                        End If

                    ElseIf UCase(lstrTIPO) = "F" Then
                        ldblTotal = Arredondar(ldblVALOR, 2)
                    End If
                Next larrIlumInd
            Else
                ldblTotal = 0
            End If


            ' A zero charge, including the no-rows case, adds no grid row and leaves idblTotalNota
            ' unchanged.
            If ldblTotal <> 0 Then
                GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 0) = "0301000003"
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 1) = ldblTotal
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 2) = ""

                ' idblTotalNota is shared form state, so calling this twice for the same invoice
                ' adds the charge twice.
                idblTotalNota = idblTotalNota + ldblTotal
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' No return value is assigned. The result is the grid row and the increase of idblTotalNota.
    ''' Exceptions are reported in a message and leave no row.
    ''' </summary>
    Private Function Calc_ILUM_Zaltaria(ByRef aintCidade As Short, ByRef astrClas As String, ByRef adblConsumo As Double)
        Dim lstrTIPO As String, ldblVALOR As Double, ldblTotal As Double, larrIlum As entidadeIluminacaoPublica, larrIlumInd As entidadeIluminacaoPublica, lstrClasseAux As String
        Dim lmatIlum As New entidadeIluminacaoPublica, lobjRepIlum As New repositorioIluminacaoPublica, lobjSelect_1 As Object

        Try

            ldblTotal = 0

            ' Here the class stays a string. "62..." gives "62" and any other first character
            ' gives that single character, with no numeric conversion.
            If Mid(astrClas, 1, 1) = "6" Then
                lstrClasseAux = Mid(astrClas, 1, 2)    ' Pega comercial / poder publico rural
            Else
                lstrClasseAux = Mid(astrClas, 1, 1)
            End If

            lmatIlum.CIDADE = aintCidade
            lmatIlum.CLASSE = lstrClasseAux
            ' Consumption fills both range bounds and the billing date is sent as well. Which
            ' tariff rows come back is decided by Select_1 for this filter.
            lmatIlum.FAIXA_INI = adblConsumo
            lmatIlum.FAIXA_FIM = adblConsumo
            lmatIlum.DATA = Me.DTPFaturamento.Value

            lobjSelect_1 = lobjRepIlum.Select_1(lmatIlum)

            If lobjSelect_1.Count > 0 Then
                For Each larrIlumInd In lobjSelect_1
                    larrIlum = larrIlumInd

                    lstrTIPO = UCase(IIf(IsDBNull(larrIlum.TIPO), "F", larrIlum.TIPO))
                    ldblVALOR = IIf(IsDBNull(larrIlum.VALOR), 0, larrIlum.VALOR)


                    ' A "P" row here is a percentage of idblTotalVlrBaseCip, not of consumption,
                    ' so that field must already hold the base before this call. A base of 200 and
                    ' VALOR 5 give 10.00.
                    If lstrTIPO = "P" Then
                        ldblTotal = idblTotalVlrBaseCip * (ldblVALOR / 100)
                    ElseIf lstrTIPO = "F" Then
                        ldblTotal = ldblVALOR
                    End If
                Next larrIlumInd
            Else
                ldblTotal = 0
            End If

            ' Rounding happens once after the loop, and again the last row returned decides the
            ' value.
            ldblTotal = Arredondar(ldblTotal, 2)

            If ldblTotal <> 0 Then
                GradeItensTarifab.Rows = GradeItensTarifab.Rows + 1
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 0) = "0301000003"
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 1) = ldblTotal
                GradeItensTarifab.TextMatrix(GradeItensTarifab.Rows - 1, 2) = ""
                idblTotalNota = idblTotalNota + ldblTotal
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when a low-income class applies, and then overwrites the ByRef astrClasse
    ''' with 9104, 9105 or 9106. Any path that assigns nothing returns False; an exception is
    ''' passed on to the caller.
    ''' </summary>
    Private Function isBaixaRenda(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef adblConsumo As Double, Optional ByRef astrClasse As String = "", Optional ByRef astrCpf_Cnpj As String = "") As Boolean
        Try
            Dim lstrCalcBxRenda As String

            lstrCalcBxRenda = Trim(GetConfig("calcular.baixarenda", Nothing, Nothing, ""))

            If lstrCalcBxRenda = "-1" Then
                ' The local value is not reread after the default is written. On this call "-1" or
                ' empty therefore still fails the "S" test below, and the BELVARIA branch returns
                ' False. The other branch never reads this setting.
                SetConfig("calcular.baixarenda", "String", "S", "S", "Calcular Baixa Renda (S/N).", 0)
            ElseIf lstrCalcBxRenda = "" Then
                SetConfig("calcular.baixarenda", "String", "S", "S", "Calcular Baixa Renda (S/N).", 0)
            End If


            ' BELVARIA requires the setting to be "S" and the phase to be "M". The checks run in a
            ' fixed order: the 694 flag leads to 9106, NIS to 9105, and otherwise the stricter
            ' low-consumption test leads to 9104.
            If gstrEmpresa_Sigla = "BELVARIA" Then
                If lstrCalcBxRenda = "S" Then
                    If checaFase(astrZona, astrLivro, astrConta) = "M" Then

                        If checa694(astrZona, astrLivro, astrConta) = True Then
                            ' An average between 0 and 220 is the window for 9106 and 9105. If it
                            ' fails, no value is assigned and the function returns False.
                            If checaMedia(astrZona, astrLivro, astrConta, 0, 220, adblConsumo) Then
                                ' Each candidate class still needs VerificaBxRendaFaturamento to
                                ' confirm it with the CPF/CNPJ and the class number. Only then is
                                ' astrClasse overwritten.
                                If VerificaBxRendaFaturamento(astrCpf_Cnpj, 9106, astrZona, astrLivro, astrConta) Then
                                    isBaixaRenda = True
                                    astrClasse = "9106"

                                Else
                                    isBaixaRenda = False
                                End If

                            End If

                        ElseIf checaNis(astrZona, astrLivro, astrConta) = True Then
                            If checaMedia(astrZona, astrLivro, astrConta, 0, 220, adblConsumo) Then
                                If VerificaBxRendaFaturamento(astrCpf_Cnpj, 9105, astrZona, astrLivro, astrConta) Then
                                    isBaixaRenda = True
                                    astrClasse = "9105"

                                Else
                                    isBaixaRenda = False
                                End If

                            End If

                        Else
                            ' The 9104 path needs an average of at most 79.99, no more than one
                            ' peak (current consumption included) and the unit's own low-income
                            ' flag.
                            If checaMedia(astrZona, astrLivro, astrConta, 0, 79.99, adblConsumo) Then
                                If checaPicos(astrZona, astrLivro, astrConta, adblConsumo, 1) = True Then
                                    If checaUnidade(astrZona, astrLivro, astrConta) Then
                                        If VerificaBxRendaFaturamento(astrCpf_Cnpj, 9104, astrZona, astrLivro, astrConta) Then
                                            isBaixaRenda = True
                                            astrClasse = "9104"

                                        Else
                                            isBaixaRenda = False
                                        End If

                                    End If
                                Else
                                    isBaixaRenda = False
                                End If
                            Else
                                isBaixaRenda = False
                            End If
                        End If

                    Else
                        isBaixaRenda = False
                    End If
                Else
                    isBaixaRenda = False
                End If

            Else
                ' Other companies need a trimmed CPF/CNPJ of 1 to 11 characters. A 14-character
                ' CNPJ or a blank value returns False before any lookup.
                If Len(Trim(astrCpf_Cnpj)) = 0 Or Len(Trim(astrCpf_Cnpj)) > 11 Then
                    isBaixaRenda = False
                    Exit Function
                End If

                If checaFase(astrZona, astrLivro, astrConta) = "M" Then
                    ' For other companies the 9106 and 9105 classes use an average from 79.99 to
                    ' 220. Below that window, the peak check alone grants 9104, without the unit
                    ' flag or VerificaBxRendaFaturamento.
                    If checaMedia(astrZona, astrLivro, astrConta, 79.99, 220, adblConsumo) Then
                        If checa694(astrZona, astrLivro, astrConta) Then
                            isBaixaRenda = True
                            astrClasse = "9106"
                        ElseIf checaNis(astrZona, astrLivro, astrConta) = True Then
                            isBaixaRenda = True
                            astrClasse = "9105"
                        Else
                            isBaixaRenda = False
                        End If
                    Else
                        If checaMedia(astrZona, astrLivro, astrConta, 0, 79.99, adblConsumo) Then
                            If checaPicos(astrZona, astrLivro, astrConta, adblConsumo, 1) = True Then
                                isBaixaRenda = True
                                astrClasse = "9104"
                            Else
                                isBaixaRenda = False
                            End If
                        Else
                            isBaixaRenda = False
                        End If
                    End If
                Else
                    isBaixaRenda = False
                End If

            End If
            Exit Function


        Catch ex As Exception
            ' Rethrowing passes any error from the configuration or the helper checks on to the
            ' caller, unlike the helpers, which swallow theirs.
            Throw
        End Try
    End Function

    Private Function checa694(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String) As Boolean
        Try
            Dim larrUC As entidadeUCFaturamento, lobjUC As New entidadeUCFaturamento, lobjRepUC As New repositorioUCFaturamento, lobjSelect_4 As Object
            Dim lstrResolCons As String

            lobjUC.ZONA = astrZona
            lobjUC.LIVRO = astrLivro
            lobjUC.CONTA = astrConta
            lobjSelect_4 = lobjRepUC.Select_4(lobjUC)

            ' Each row overwrites the result, so the last row's RES694 decides. A missing value
            ' counts as "N", and an empty result or a swallowed error returns False.
            If lobjSelect_4.Count > 0 Then
                For Each larrUC In lobjSelect_4
                    lstrResolCons = IIf(IsDBNull(larrUC.RES694), "N", UCase(Trim(larrUC.RES694)))

                    If lstrResolCons = "S" Then
                        checa694 = True
                    Else
                        checa694 = False
                    End If
                Next larrUC
            Else
                checa694 = False
            End If

        Catch ex As Exception

        End Try
    End Function

    Private Function checaPicos(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef adblConsumo As Double, ByVal aintQtdePicos As Short) As Boolean
        Try
            Dim larrUC As entidadeConsumos, lobjUC As New entidadeConsumos, lobjRepUC As New repositorioConsumos, lobjSelect_2 As Object
            Dim lintQtdePico As Short

            ' The current consumption counts as a peak when it is above 120. It is added to the
            ' peaks found in the stored history.
            If adblConsumo > 120 Then
                lintQtdePico = 1
            End If

            lobjUC.ZONA = astrZona
            lobjUC.LIVRO = astrLivro
            lobjUC.CONTA = astrConta
            lobjSelect_2 = lobjRepUC.Select_2(lobjUC)

            If lobjSelect_2.Count > 0 Then
                For Each larrUC In lobjSelect_2
                    ' The eleven stored consumptions of every row are checked after removing "*"
                    ' and treating a missing value as 0. A non-numeric value, or one beyond the
                    ' Short range, throws. That error is swallowed and the function returns False.
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO1), 0, larrUC.CONSUMO1), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO2), 0, larrUC.CONSUMO2), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO3), 0, larrUC.CONSUMO3), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO4), 0, larrUC.CONSUMO4), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO5), 0, larrUC.CONSUMO5), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO6), 0, larrUC.CONSUMO6), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO7), 0, larrUC.CONSUMO7), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO8), 0, larrUC.CONSUMO8), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO9), 0, larrUC.CONSUMO9), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO10), 0, larrUC.CONSUMO10), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                    If CShort(Replace(IIf(IsDBNull(larrUC.CONSUMO11), 0, larrUC.CONSUMO11), "*", "")) > 120 Then
                        lintQtdePico = lintQtdePico + 1
                    End If
                Next larrUC
                ' With aintQtdePicos 1, a current 130 plus one stored 150 gives 2 peaks and
                ' returns False. A current 100 with one stored 150 gives 1 peak and returns True.
                ' No history rows return False, even when the current consumption is low.
                If lintQtdePico <= aintQtdePicos Then
                    checaPicos = True
                Else
                    checaPicos = False
                End If
            End If

        Catch ex As Exception

        End Try
    End Function

    Private Function checaFase(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String) As String
        Try
            Dim larrUC As entidadeUCFaturamento, lobjUC As New entidadeUCFaturamento, lobjRepUC As New repositorioUCFaturamento, lobjSelect_4 As Object

            lobjUC.ZONA = astrZona
            lobjUC.LIVRO = astrLivro
            lobjUC.CONTA = astrConta
            lobjSelect_4 = lobjRepUC.Select_4(lobjUC)

            If lobjSelect_4.Count > 0 Then
                For Each larrUC In lobjSelect_4
                    ' The last row's trimmed FASE is returned, with a missing value read as "".
                    ' With no rows or an error the result is Nothing, which never equals "M".
                    checaFase = IIf(IsDBNull(larrUC.FASE), "", Trim(larrUC.FASE))

                Next larrUC
            End If

        Catch ex As Exception

        End Try
    End Function

    Private Function checaUnidade(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String) As Boolean
        Try
            Dim larrUC As entidadeUCFaturamento, lobjUC As New entidadeUCFaturamento, lobjRepUC As New repositorioUCFaturamento, lobjSelect_4 As Object
            Dim lstrBxRenda As String

            lobjUC.ZONA = astrZona
            lobjUC.LIVRO = astrLivro
            lobjUC.CONTA = astrConta
            lobjSelect_4 = lobjRepUC.Select_4(lobjUC)

            If lobjSelect_4.Count > 0 Then
                For Each larrUC In lobjSelect_4
                    ' Only an exact trimmed "S" counts, and the last row decides. With no rows, a
                    ' missing value or an error the function returns False.
                    lstrBxRenda = IIf(IsDBNull(larrUC.BXRENDA), "N", Trim(larrUC.BXRENDA))
                    checaUnidade = IIf(lstrBxRenda = "S", True, False)

                Next larrUC
            End If

        Catch ex As Exception

        End Try
    End Function

    Private Function getUltConsumo(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String) As Short
        Try
            Dim larrConsumo As entidadeConsumos, lobjConsumo As New entidadeConsumos, lobjRepConsumo As New repositorioConsumos, lobjSelect_2 As Object
            Dim lstrUltConsumo As String

            lobjConsumo.ZONA = astrZona
            lobjConsumo.LIVRO = astrLivro
            lobjConsumo.CONTA = astrConta
            lobjSelect_2 = lobjRepConsumo.Select_2(lobjConsumo)

            If lobjSelect_2.Count > 0 Then
                For Each larrConsumo In lobjSelect_2
                    ' Only CONSUMO11 is read, with "*" removed, and the last row's value is
                    ' returned. No rows, or a value that fails the Short conversion, give 0.
                    lstrUltConsumo = CShort(Replace(IIf(IsDBNull(larrConsumo.CONSUMO11), 0, larrConsumo.CONSUMO11), "*", ""))
                Next larrConsumo
                getUltConsumo = lstrUltConsumo

            Else
                getUltConsumo = 0
            End If

        Catch ex As Exception

        End Try
    End Function

End Class
