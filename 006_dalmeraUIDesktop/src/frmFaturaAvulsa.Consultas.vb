' Lookup helpers for the form. Each one fills an entity with key fields, passes it to the matching
' repository query and reduces the returned rows to one value. Occurrence codes and bank numbers
' or ids are turned into text or ids, and the last matching row sets the result. Consumption
' history for a zona, livro and conta is averaged and checked against a range. NIS and low-income
' records for the same keys decide Boolean flags. No state is shared between the methods, since
' each creates its own entity and repository.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmFaturaAvulsa
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Returns the number of the occurrence when aintTipoRetorno is 0, or its description when it
	''' is 1. Any other type, a code that formats to "00", or no matching row gives an empty string.
	''' </summary>
	Private Function PegaOcorrencia(ByVal astrCod As String, ByVal aintTipoRetorno As Short) As String
		
		Dim lEncontroOcorrencia As Object
		Dim cod As dalmera.ENTIDADE.entidadeCodigo = New dalmera.ENTIDADE.entidadeCodigo
        Dim codRep As dalmera.BLL.Repositorio.repositorioCodigo = New dalmera.BLL.Repositorio.repositorioCodigo

        Try
            Dim astrCodigo As String
            Dim sti As String
            sti = String.Empty
            ' Pads the code to two digits before the prefix is added, so "5" becomes "05". A code
            ' of "0" or "00" skips the lookup entirely.
            astrCodigo = VB6.Format(astrCod, "00")
            If astrCodigo <> "00" Then
                astrCodigo = "90410000" & astrCodigo
                cod.NUM = astrCodigo

                lEncontroOcorrencia = codRep.Select_1(cod)
                ' When several rows match, each one overwrites sti, so the last row processed
                ' decides the result.
                If lEncontroOcorrencia.Count > 0 Then
                    For Each row As dalmera.ENTIDADE.entidadeCodigo In lEncontroOcorrencia
                        If aintTipoRetorno = 0 Then
                            sti = IIf(IsDBNull(row.NUM), "", row.NUM)
                        ElseIf aintTipoRetorno = 1 Then
                            sti = IIf(IsDBNull(row.DESCRI), "", row.DESCRI)
                        End If
                    Next
                End If
            End If
            ' If an exception occurs before this line, it is passed on to the caller.
            PegaOcorrencia = sti

        Catch ex As Exception
            Throw
        End Try


	End Function
	''' <summary>
	''' Maps a bank id to its NRBCO through Select_2, the reverse of RetIdBanco, which queries by
	''' NRBCO through Select_1. The last matching row wins, and no match gives an empty string.
	''' alngBco is passed ByRef but is only read.
	''' </summary>
	Private Function RetNmBanco(ByRef alngBco As Integer) As String
		
		Dim lEncontroBanco As Object
        Dim ban As dalmera.ENTIDADE.entidadeBanco = New dalmera.ENTIDADE.entidadeBanco
        Dim banRep As dalmera.BLL.Repositorio.repositorioBanco = New dalmera.BLL.Repositorio.repositorioBanco
        Try
            ban.BAN_ID = alngBco
            lEncontroBanco = banRep.Select_2(ban)
            If lEncontroBanco.Count > 0 Then
                For Each row As dalmera.ENTIDADE.entidadeBanco In lEncontroBanco
                    RetNmBanco = row.NRBCO
                Next
            Else
                RetNmBanco = ""
            End If

        Catch ex As Exception
            Throw
        End Try

	End Function
	Private Function RetIdBanco(ByRef astrBco As String) As Integer
		
		Dim lEncontroBanco As Object
        Dim ban As dalmera.ENTIDADE.entidadeBanco = New dalmera.ENTIDADE.entidadeBanco
        Dim banRep As dalmera.BLL.Repositorio.repositorioBanco = New dalmera.BLL.Repositorio.repositorioBanco
        Try
            ban.NRBCO = astrBco
            lEncontroBanco = banRep.Select_1(ban)
            If lEncontroBanco.Count > 0 Then
                For Each row As dalmera.ENTIDADE.entidadeBanco In lEncontroBanco
                    ' When several banks match, the last row's id is returned. When none match, the
                    ' result is 0.
                    RetIdBanco = row.BAN_ID
                Next
            Else
                RetIdBanco = 0
            End If
        Catch ex As Exception
            Throw
        End Try
	End Function
	''' <summary>
	''' Averages the recorded monthly consumptions for the account and returns whether that average
	''' lies within adblFaixaMin to adblFaixaMax.
	''' </summary>
	Private Function checaMedia(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String, ByRef adblFaixaMin As Double, ByRef adblFaixaMax As Double, ByRef adblConsumo As Double) As Boolean
		
		Dim sim, mes As Short
		Dim N, soma, x11, X10, X9, X8, X7, x6, x5, x4, x3, x2, x1, x0 As Double
		Dim rs_ As DataTable
		Dim dr As Object
        Dim nf As dalmera.ENTIDADE.entidadeNf = New dalmera.ENTIDADE.entidadeNf
        Dim nfRep As dalmera.BLL.Repositorio.repositorioNf = New dalmera.BLL.Repositorio.repositorioNf
        Dim cons As dalmera.ENTIDADE.entidadeConsumos = New dalmera.ENTIDADE.entidadeConsumos
        Dim consRep As dalmera.BLL.Repositorio.repositorioConsumos = New dalmera.BLL.Repositorio.repositorioConsumos
        Try
            N = 0.0#
            nf.ZONA = astrZona
            nf.LIVRO = astrLivro
            nf.CONTA = astrConta
            ' The group value carries its own single quotes as part of the string handed to the
            ' query.
            nf.GRUPO = "'C'"
            rs_ = nfRep.SelectCount_1(nf)
            ' The first cell of the returned table holds the count. When it is zero, the current
            ' consumption adblConsumo is seeded as the first month. Otherwise soma and mes start
            ' from their default of 0.
            If Convert.ToInt32(rs_.Rows(0).ItemArray(0).ToString()) = 0 Then
                mes = 1
                soma = adblConsumo
            End If

            cons.ZONA = astrZona
            cons.LIVRO = astrLivro
            cons.CONTA = astrConta
            dr = consRep.Select_3(cons)
            For Each row As dalmera.ENTIDADE.entidadeConsumos In dr
                ' Each of the twelve history fields is read as 0 when null or blank. Otherwise any
                ' "*" is removed from it before it is converted to Double on assignment.
                x11 = Replace(IIf(IsDBNull(row.CONSUMO11), 0, IIf(Trim(row.CONSUMO11) = "", 0, row.CONSUMO11)), "*", "")
                X10 = Replace(IIf(IsDBNull(row.CONSUMO10), 0, IIf(Trim(row.CONSUMO10) = "", 0, row.CONSUMO10)), "*", "")
                X9 = Replace(IIf(IsDBNull(row.CONSUMO9), 0, IIf(Trim(row.CONSUMO9) = "", 0, row.CONSUMO9)), "*", "")
                X8 = Replace(IIf(IsDBNull(row.CONSUMO8), 0, IIf(Trim(row.CONSUMO8) = "", 0, row.CONSUMO8)), "*", "")
                X7 = Replace(IIf(IsDBNull(row.CONSUMO7), 0, IIf(Trim(row.CONSUMO7) = "", 0, row.CONSUMO7)), "*", "")
                x6 = Replace(IIf(IsDBNull(row.CONSUMO6), 0, IIf(Trim(row.CONSUMO6) = "", 0, row.CONSUMO6)), "*", "")
                x5 = Replace(IIf(IsDBNull(row.CONSUMO5), 0, IIf(Trim(row.CONSUMO5) = "", 0, row.CONSUMO5)), "*", "")
                x4 = Replace(IIf(IsDBNull(row.CONSUMO4), 0, IIf(Trim(row.CONSUMO4) = "", 0, row.CONSUMO4)), "*", "")
                x3 = Replace(IIf(IsDBNull(row.CONSUMO3), 0, IIf(Trim(row.CONSUMO3) = "", 0, row.CONSUMO3)), "*", "")
                x2 = Replace(IIf(IsDBNull(row.CONSUMO2), 0, IIf(Trim(row.CONSUMO2) = "", 0, row.CONSUMO2)), "*", "")
                x1 = Replace(IIf(IsDBNull(row.CONSUMO1), 0, IIf(Trim(row.CONSUMO1) = "", 0, row.CONSUMO1)), "*", "")
                x0 = Replace(IIf(IsDBNull(row.CONSUMO0), 0, IIf(Trim(row.CONSUMO0) = "", 0, row.CONSUMO0)), "*", "")

                ' Only filled fields count as months, so a blank field adds to neither soma nor
                ' mes. A field holding "0" counts as a month with zero consumption.
                If Not IsDBNull(row.CONSUMO11) And Trim(row.CONSUMO11) <> "" Then
                    soma = soma + x11
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO10) And Trim(row.CONSUMO10) <> "" Then
                    soma = soma + X10
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO9) And Trim(row.CONSUMO9) <> "" Then
                    soma = soma + X9
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO8) And Trim(row.CONSUMO8) <> "" Then
                    soma = soma + X8
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO7) And Trim(row.CONSUMO7) <> "" Then
                    soma = soma + X7
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO6) And Trim(row.CONSUMO6) <> "" Then
                    soma = soma + x6
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO5) And Trim(row.CONSUMO5) <> "" Then
                    soma = soma + x5
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO4) And Trim(row.CONSUMO4) <> "" Then
                    soma = soma + x4
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO3) And Trim(row.CONSUMO3) <> "" Then
                    soma = soma + x3
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO2) And Trim(row.CONSUMO2) <> "" Then
                    soma = soma + x2
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO1) And Trim(row.CONSUMO1) <> "" Then
                    soma = soma + x1
                    mes += 1
                End If
                If Not IsDBNull(row.CONSUMO0) And Trim(row.CONSUMO0) <> "" Then
                    soma = soma + x0
                    mes += 1
                End If
            Next
            ' Example: no prior count row, adblConsumo 30, and history fields 20 and 40 with the
            ' rest blank give soma 90 and mes 3, so N is 30. With a range of 25 to 35 the result
            ' is True. With no months at all, N is 0.
            If mes > 0 Then
                N = Truncate(soma / mes, 2)
            Else
                N = 0.0#
            End If
            ' Both ends of the range are inclusive. Any exception is passed on to the caller, so
            ' an average that could not be computed is not taken as out of range.
            checaMedia = (N >= adblFaixaMin) And (N <= adblFaixaMax)
        Catch ex As Exception
            Throw
        End Try
	End Function
	''' <summary>
	''' Returns True when any NIS row for the account has a non-blank NIS and an event other than
	''' "D". The handler below does not rethrow, so a failure returns whatever value was set so far,
	''' which starts as False.
	''' </summary>
	Private Function checaNis(ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String) As Boolean
		
		Dim strNIS, strEvento As String
        Dim nis As dalmera.ENTIDADE.entidadeNis = New dalmera.ENTIDADE.entidadeNis
        Dim nisRep As dalmera.BLL.Repositorio.repositorioNis = New dalmera.BLL.Repositorio.repositorioNis
        Dim rs As Object

        Try
            checaNis = False
            nis.ZONA = astrZona
            nis.LIVRO = astrLivro
            nis.CONTA = astrConta
            rs = nisRep.Select(nis)

            If rs.Count > 0 Then
                For Each row As dalmera.ENTIDADE.entidadeNis In rs
                    strNIS = Trim(IIf(IsDBNull(row.NIS), "", row.NIS))
                    ' A null EVENTO is treated as "I", so a row with a NIS but no event still sets
                    ' the flag.
                    strEvento = IIf(IsDBNull(row.EVENTO), "I", row.EVENTO)
                    If strNIS <> "" Then
                        If strEvento <> "D" Then
                            checaNis = True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
	End Function
	''' <summary>
	''' Returns True only when every low-income row found for this CPF and account has class "9104"
	''' and the caller's class is also "9104". Each such row is updated with the caller's keys and
	''' passed to lInsert.
	''' </summary>
	Private Function VerificaBxRendaFaturamento(ByRef astrCpf As String, ByRef astrClasse As String, ByRef astrZona As String, ByRef astrLivro As String, ByRef astrConta As String) As Boolean
		
		Dim strClasse As String
		Dim rsBxRendaFatu As Object
        Dim bxr As dalmera.ENTIDADE.entidadeBxRendaFaturamento = New dalmera.ENTIDADE.entidadeBxRendaFaturamento
        Dim bxrRep As dalmera.BLL.Repositorio.repositorioBxRendaFaturamento = New dalmera.BLL.Repositorio.repositorioBxRendaFaturamento

        Try
            VerificaBxRendaFaturamento = False
            ' A blank or whitespace-only CPF returns False without querying. If the query finds no
            ' rows, the result also stays False.
            If Len(Trim(astrCpf)) = 0 Then
                VerificaBxRendaFaturamento = False
                Exit Function
            End If

            bxr.CPF = Trim(astrCpf)
            bxr.ZONA = astrZona
            bxr.LIVRO = astrLivro
            bxr.CONTA = astrConta
            rsBxRendaFatu = bxrRep.Select(bxr)
            If rsBxRendaFatu.Count > 0 Then
                For Each row As dalmera.ENTIDADE.entidadeBxRendaFaturamento In rsBxRendaFatu
                    strClasse = IIf(IsDBNull(row.CLASSE), "", row.CLASSE)
                    ' The first row that fails the class check ends the function with False.
                    If strClasse = "9104" And astrClasse = "9104" Then
                        row.ZONA = astrZona
                        row.LIVRO = astrLivro
                        row.CONTA = astrConta
                        row.CPF = Trim(astrCpf)
                        row.CLASSE = astrClasse
                        ' Rows accepted before a failing row have already been passed to lInsert.
                        ' Returning False later does not undo those calls.
                        lInsert(row)
                        VerificaBxRendaFaturamento = True
                    Else
                        VerificaBxRendaFaturamento = False
                        Exit Function
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try

	End Function
End Class
