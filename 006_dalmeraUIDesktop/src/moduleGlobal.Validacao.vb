' Text helpers that format CPF numbers, strip or swap characters and normalise typed dates, mod-11
' check-digit validators for CPF and CNPJ, and three lookups that read through BLL repositories.
' Str_Retira underlies both date normalisers, which strip separators, choose a slash layout by
' digit count and keep the text only if IsDate accepts it. Each lookup fills an ENTIDADE filter
' object, passes it to a repository Select and feeds values from each returned row into a
' follow-up query; where an inner query returns several rows, the last one read wins. The two
' message lookups fill the %DD/MM/AAAA%, %XXXXXXXXXXX% and %AAAA% placeholders from a row date,
' the module's gstrEmpresa_0800 and the year. Most helpers end in an empty Catch and then return
' the type's default, while PegaCargaInstalada and GetMsgRevCadastral rethrow.
Imports System.Drawing.Printing
Imports DALMERA.Facade
Imports System.Reflection
Imports System.Net.Mail
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module moduleGlobal

#Region "FUNÇÕES PARA GENERALIZAR"

    ''' <summary>
    ''' Pads the number to 11 digits with Format, then cuts it into 3.3.3-2 groups, so "1234567890"
    ''' becomes "01234567890" and then "012.345.678-90". Blank or whitespace-only input gives
    ''' String.Empty. An exception ends in the empty Catch, so the function returns Nothing.
    ''' </summary>
    Public Function FormataCPF(ByVal astrCpf As String) As String

        Try

            If Len(Trim(astrCpf)) > 0 Then
                astrCpf = Format(astrCpf, "00000000000")
                astrCpf = Mid(astrCpf, 1, 3) & "." & Mid(astrCpf, 4, 3) & "." & Mid(astrCpf, 7, 3) & "-" & Mid(astrCpf, 10, 2)
            Else
                astrCpf = String.Empty
            End If

            Return astrCpf

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Walks Entrada one character at a time. A character found in Retirar is dropped when Troca is
    ''' empty. When Troca and Retirar have equal length, it is replaced by the Troca character at
    ''' the same position; otherwise it is replaced by Troca's first character. Examples:
    ''' ("12.345-6", ".-") gives "123456", ("abc", "ab", "xy") gives "xyc", and ("abc", "ab", "x")
    ''' gives "xxc".
    ''' </summary>
    Public Function Str_Retira(ByVal Entrada As String, ByVal Retirar As String, Optional ByVal Troca As String = "") As String

        Dim A, R, T As Integer
        Dim Pos As Integer
        Dim Linha As String
        Dim achou As Boolean

        Try

            ' The function name doubles as the result accumulator and starts as Entrada, which is
            ' what comes back when either Entrada or Retirar is empty.
            Str_Retira = Entrada
            A = Len(Entrada)
            R = Len(Retirar)
            T = Len(Troca)

            If A > 0 And R > 0 Then

                ' Cleared only here, so the output is rebuilt from the characters kept or
                ' replaced.
                Str_Retira = String.Empty

                For X = 1 To A

                    Linha = Mid(Entrada, X, 1)
                    achou = False

                    For Y = 1 To R
                        If Linha = Mid(Retirar, Y, 1) Then
                            achou = True
                            Pos = Y
                            ' Setting Y to R ends the inner loop at the first match, so Pos holds
                            ' the first position of a character that appears more than once in
                            ' Retirar.
                            Y = R
                        End If
                    Next Y

                    If Not achou Then

                        Str_Retira = Str_Retira & Linha

                    Else

                        If T > 0 Then
                            If T = R Then
                                Str_Retira = Str_Retira & Mid(Troca, Pos, 1)
                            Else
                                Str_Retira = Str_Retira & Mid(Troca, 1, 1)
                            End If
                        End If

                    End If
                Next
            End If

            Return Str_Retira

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Strips separators and spaces, then re-inserts slashes by digit count. Six digits use
    ''' ##/##/## and eight use ##/##/####. Fourteen digits, a date with its time such as "25/12/2023
    ''' 14:30:00" reduced to "25122023143000", are cut to their first eight. Any other length
    ''' reaches IsDate unchanged. Text that IsDate rejects becomes String.Empty, and empty input
    ''' stays empty without the check.
    ''' </summary>
    Public Function Valida_Data(ByRef data As String) As String

        Dim nova As String

        Try

            ' The separator set covers slashes, brackets, braces, dashes, dots, colons, plus,
            ' star, equals and the space, so "25-12-2023" and "25.12.2023" both reduce to
            ' "25122023".
            nova = Str_Retira(data, "/\()-=.+*[]}{: ", "")

            Select Case Len(nova)
                Case 6
                    nova = Format(nova, "##/##/##")
                Case 8
                    nova = Format(nova, "##/##/####")
                Case 14
                    nova = Mid(nova, 1, 8)
                    nova = Format(nova, "##/##/####")
            End Select

            If Len(nova) > 0 Then
                If IsDate(nova) Then
                    nova = Format(nova, "DD/MM/YYYY")
                Else
                    nova = String.Empty
                End If
            End If

            Return nova

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Same pipeline as Valida_Data, but partial dates are padded first so they reach one of the
    ''' lengths the Select Case handles.
    ''' </summary>
    Public Function ValidaData(ByVal astrData As String) As String

        Dim nova As String

        Try


            nova = Str_Retira(astrData, "/\()-=.+*[]}{: ", "")

            ' Restores a missing leading zero, so the seven digits "1122023" become "01122023".
            If Len(nova) = 5 Or Len(nova) = 7 Then nova = "0" & nova
            ' Four digits get day 01 in front, so "2023" becomes "012023", which the next line can
            ' widen again.
            If Len(nova) = 4 Then nova = "01" & nova
            ' Six digits ending in a year above 1899 are read as month and year and get day 01, so
            ' "122023" becomes "01122023". "010524" keeps six digits because 0524 is not above
            ' 1899. AndAlso stops the numeric comparison unless IsNumeric passed.
            If Len(nova) = 6 AndAlso IsNumeric(Right(nova, 4)) AndAlso Right(nova, 4) > 1899 Then nova = "01" & nova

            Select Case Len(nova)
                Case 6
                    nova = Format(nova, "##/##/##")
                Case 8
                    nova = Format(nova, "##/##/####")
                Case 14
                    nova = Mid(nova, 1, 8)
                    nova = Format(nova, "##/##/####")
            End Select

            If Len(nova) > 0 Then
                If IsDate(nova) Then
                    nova = Format(nova, "DD/MM/YYYY")
                Else
                    nova = String.Empty
                End If
            End If

            Return nova

        Catch ex As Exception
        End Try

    End Function


    ''' <summary>
    ''' Only a trimmed length of exactly 14 is checked. Any other length, punctuated text included,
    ''' returns True.
    ''' </summary>
    Public Function ValidaCNPJ(ByVal astrCNPJ As String) As Boolean

        Dim Soma As Integer
        Dim novocnpj As String
        Dim CNPJ_OK As Boolean
        Dim Pos, I_CNPJ, II_CNPJ, D1, D2 As Short

        Try

            CNPJ_OK = True
            novocnpj = Trim(astrCNPJ)

            If Len(novocnpj) <> 14 Then
                CNPJ_OK = True
            Else
                ' With D1 = 5, the first check digit is built over digits 1 to 12 with weights
                ' 5,4,3,2,9 down to 2. With D1 = 6, the second is built over digits 1 to 13 with
                ' weights 6,5,4,3,2,9 down to 2. For "11222333000181" the sums are 102 and 120,
                ' the remainders 3 and 10, and the check digits 8 and 1, which match the last two
                ' digits.
                For D1 = 5 To 6
                    Soma = 0
                    Pos = D1
                    For D2 = 1 To D1 + 7
                        Soma = Soma + (Val(Mid(novocnpj, D2, 1)) * Pos)
                        Pos = IIf(Pos > 2, Pos - 1, 9)
                    Next D2
                    Soma = Soma Mod 11
                    ' A remainder of 0 or 1 gives check digit 0.
                    If D1 = 5 Then I_CNPJ = IIf(Soma > 1, 11 - Soma, 0)
                    If D1 = 6 Then II_CNPJ = IIf(Soma > 1, 11 - Soma, 0)
                Next D1
                ' Val reads a non-digit character as 0, so a letter is weighed as zero rather than
                ' rejected.
                If I_CNPJ = Val(Mid(novocnpj, 13, 1)) And II_CNPJ = Val(Mid(novocnpj, 14, 1)) Then
                    CNPJ_OK = True
                Else
                    CNPJ_OK = False
                End If
            End If

            Return CNPJ_OK

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Empty input or more than 11 characters returns True unchecked, so a punctuated
    ''' "123.456.789-09" is not verified. Shorter input is left-padded with zeros to 11.
    ''' </summary>
    Public Function ValidaCPF(ByVal astrNumeroCPF As String) As Boolean

        Dim NumCPF As String
        Dim NumDig, Soma, Dig, Res, DigVerif As Short

        Try

            ValidaCPF = True

            NumCPF = Trim(astrNumeroCPF)
            If Len(NumCPF) = 0 Or Len(NumCPF) > 11 Then
                ValidaCPF = True
            Else
                If Len(NumCPF) <= 11 Then
                    NumCPF = New String(CType("0", Char), 11 - Len(NumCPF)) & NumCPF
                    ' For check digit NumDig+1, digits NumDig down to 1 are weighted 2, 3 and
                    ' upward; a remainder below 2 gives 0, otherwise 11 minus the remainder. For
                    ' "12345678909" the sums are 210 and 255, the remainders 1 and 2, and the
                    ' check digits 0 and 9, so it passes.
                    For NumDig = 9 To 10
                        Dig = 2
                        Soma = 0
                        For Res = NumDig To 1 Step -1
                            Soma = Soma + Val(Mid(NumCPF, Res, 1)) * Dig
                            Dig = Dig + 1
                        Next Res
                        If Soma Mod 11 < 2 Then DigVerif = 0 Else DigVerif = 11 - Soma Mod 11
                        If DigVerif <> Val(Mid(NumCPF, NumDig + 1, 1)) Then
                            ValidaCPF = False
                            ' Forcing NumDig to 10 ends the loop after the first mismatch.
                            NumDig = 10
                        End If
                    Next NumDig
                End If
            End If

            Return ValidaCPF

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Sums quantity times equipment load over the unit's rows for the group. Rows with quantities
    ''' 3 and 2 and loads 1.5 and 4 give 4.5 + 8 = 12.5. Null quantities or codes count as 0, and no
    ''' rows gives 0.
    ''' </summary>
    Public Function PegaCargaInstalada(ByVal alngUnidId As Integer, ByVal astrGrupo As String) As Double

        Dim lngCodigo As Integer
        Dim dblQuantidade As Double
        Dim dblCarga As Double
        Dim dblTotal As Double
        Dim objObject As Object
        Dim objObjectE As Object
        Dim objObjeto As New ENTIDADE.entidadeCargaUnidade
        Dim objRepos As New BLL.Repositorio.repositorioCargaUnidade
        Dim objObjetoE As New ENTIDADE.entidadeCargaEquipamento
        Dim objReposE As New BLL.Repositorio.repositorioCargaEquipamento

        Try

            dblTotal = 0

            objObjeto.UNID_ID = alngUnidId
            objObjeto.GRUPO = astrGrupo

            objObject = objRepos.Select(objObjeto)
            If objObject.Count > 0 Then
                For Each itemObjeto As ENTIDADE.entidadeCargaUnidade In objObject
                    dblQuantidade = IIf(IsDBNull(itemObjeto.QTD), 0, itemObjeto.QTD)
                    lngCodigo = IIf(IsDBNull(itemObjeto.COD_EQUIPAMENTO), 0, itemObjeto.COD_EQUIPAMENTO)
                    objObjetoE.COD_EQUIPAMENTO = lngCodigo
                    ' The same filter object serves every row, and only COD_EQUIPAMENTO changes
                    ' between lookups.
                    objObjectE = objReposE.Select_1(objObjetoE)
                    ' Reset per row, so equipment with no match adds nothing; with several matches
                    ' the last row's CARGA is used.
                    dblCarga = 0
                    If objObjectE.Count > 0 Then
                        For Each itemObjetoE As ENTIDADE.entidadeCargaEquipamento In objObjectE
                            dblCarga = IIf(IsDBNull(itemObjetoE.CARGA), 0, itemObjetoE.CARGA)
                        Next
                    End If
                    dblCarga = dblCarga * dblQuantidade
                    dblTotal = dblTotal + dblCarga
                Next
            End If

            PegaCargaInstalada = dblTotal

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' CANCELADO "N" picks the Convocação message, and anything else, null included, picks
    ''' Cancelamento. The last row processed sets the result. With no rows the function name is
    ''' never assigned, so Nothing is returned.
    ''' </summary>
    Public Function GetMsgRevCadastral(ByVal alngAno As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal adteBase As Date) As String

        Dim lngAno As Integer
        Dim strCancelamento As String
        Dim strMsgCadastral As String
        Dim dteDataFinal As Date
        Dim objObject As Object
        Dim objObjectD As Object
        Dim objObjetoC As New ENTIDADE.entidadeCadrevDados
        Dim objReposC As New BLL.Repositorio.repositorioCadrevDados
        Dim objObjetoD As New ENTIDADE.entidadeCadrevMensagens
        Dim objReposD As New BLL.Repositorio.repositorioCadrevMensagens

        Try

            strCancelamento = ""
            strMsgCadastral = ""

            ' Left takes the first four characters of the number's text, so 202406 becomes 2024.
            lngAno = Left(alngAno, 4)

            objObjetoC.DATA_FINAL = Format(adteBase, "yyyy-MM-dd")

            objObjetoC.ZONA = astrZona
            objObjetoC.LIVRO = astrLivro
            objObjetoC.CONTA = astrConta
            objObjetoC.REVISADO = "N"
            objObject = objReposC.Select(objObjetoC)
            If objObject.Count > 0 Then
                For Each itemObjeto As ENTIDADE.entidadeCadrevDados In objObject
                    strCancelamento = IIf(IsDBNull(itemObjeto.CANCELADO), "", itemObjeto.CANCELADO)
                    ' A null DATA_FINAL becomes 1 January 1900 through implicit conversion of the
                    ' text.
                    dteDataFinal = IIf(IsDBNull(itemObjeto.DATA_FINAL), "1900-01-01", itemObjeto.DATA_FINAL)
                    If strCancelamento = "N" Then
                        strCancelamento = "Convocação"
                    Else
                        strCancelamento = "Cancelamento"
                    End If
                    objObjetoD.DESCRICAO_TIPOS_MENSAGENS = strCancelamento
                    objObjectD = objReposD.Select(objObjetoD)
                    If objObjectD.Count > 0 Then
                        For Each itemObjetoD As ENTIDADE.entidadeCadrevMensagens In objObjectD
                            ' Several message rows leave the last description. When none match,
                            ' the previous row's already-filled text is kept.
                            strMsgCadastral = IIf(IsDBNull(itemObjetoD.DESCRICAO), "", itemObjetoD.DESCRICAO)
                        Next
                    End If
                    ' %DD/MM/AAAA% takes the row's final date, not adteBase.
                    strMsgCadastral = Replace(Replace(Replace(strMsgCadastral, "%DD/MM/AAAA%", Format(dteDataFinal, "dd/MM/yyyy")), "%XXXXXXXXXXX%", gstrEmpresa_0800), "%AAAA%", lngAno)
                Next
                GetMsgRevCadastral = strMsgCadastral
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Chains three queries for each CaduniDados row: the group's schedule for the base month, then
    ''' the message for that group, process and message type. The last row's message is returned,
    ''' and String.Empty when nothing matches.
    ''' </summary>
    Public Function GetMsgBaixaRenda(ByVal alngAno As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal adteBase As Date) As String

        Dim lngGrupo As Integer
        Dim dtedataA As Date
        Dim dteDataIC As Date
        Dim dteDataUC As Date
        Dim dteDataC As Date
        Dim lngProcesso As Integer
        Dim lngTipoMsg As Integer
        Dim strMsgCadastral As String
        Dim objObject As Object
        Dim objObjectC1 As Object
        Dim objObjectD As Object
        Dim objObjetoC As New ENTIDADE.entidadeCaduniDados
        Dim objReposC As New BLL.Repositorio.repositorioCaduniDados
        Dim objObjetoC1 As New ENTIDADE.entidadeCaduniCronograma
        Dim objReposC1 As New BLL.Repositorio.repositorioCaduniCronograma
        Dim objObjetoD As New ENTIDADE.entidadeCaduniGruposMensagens
        Dim objReposD As New BLL.Repositorio.repositorioCaduniGruposMensagens

        Try

            strMsgCadastral = String.Empty

            ' First day of the base month, built as text and converted under the current culture,
            ' so a base of 15/07/2024 gives 01/07/2024.
            dtedataA = "01/" & Format(adteBase, "MM/yyyy")

            objObjetoC.ANO_MES = alngAno
            objObjetoC.ZONA = astrZona
            objObjetoC.LIVRO = astrLivro
            objObjetoC.CONTA = astrConta
            objObjetoC.DATA_LIMITE_ATUALIZACAO = Format(dtedataA, "yyyy-MM-dd")
            objObject = objReposC.Select(objObjetoC)
            If objObject.Count > 0 Then
                For Each dr As ENTIDADE.entidadeCaduniDados In objObject
                    lngGrupo = IIf(IsDBNull(dr.ID_CADUNI_GRUPOS), 0, dr.ID_CADUNI_GRUPOS)
                    Dim strMotivo As String = IIf(IsDBNull(dr.DESCRICAO_CADUNI_MOTIVOS_VALIDACOES), "", dr.DESCRICAO_CADUNI_MOTIVOS_VALIDACOES)
                    Dim strEstado As String = IIf(IsDBNull(dr.DESCRICAO_CADUNI_ESTADOS_CADASTRAIS), "", dr.DESCRICAO_CADUNI_ESTADOS_CADASTRAIS)
                    Dim dteDataI As Date = IIf(IsDBNull(dr.DATA_INICIO_MENSAGEM), "1900-01-01", dr.DATA_INICIO_MENSAGEM)
                    Dim dteDataU As Date = IIf(IsDBNull(dr.DATA_LIMITE_ATUALIZACAO), "1900-01-01", dr.DATA_LIMITE_ATUALIZACAO)
                    objObjetoC1.ANO = Left(alngAno, 4)
                    objObjetoC1.ID_CADUNI_GRUPOS = lngGrupo
                    objObjetoC1.DT_ANOMES_INICIO_MENSAGEM = Format(CDate("01/" & Format(adteBase, "MM/yyyy")), "yyyy-MM-dd")
                    ' dteDataUC, dteDataC and lngProcesso are not reset per row. An empty schedule
                    ' keeps the previous row's values, or the type defaults on the first row.
                    objObjectC1 = objReposC1.Select(objObjetoC1)
                    If objObjectC1.Count > 0 Then
                        For Each dr1 As ENTIDADE.entidadeCaduniCronograma In objObjectC1
                            dteDataIC = IIf(IsDBNull(dr1.DT_ANOMES_INICIO_MENSAGEM), "1900-01-01", dr1.DT_ANOMES_INICIO_MENSAGEM)
                            dteDataUC = IIf(IsDBNull(dr1.DT_LIMITE_ATUALIZACAO), "1900-01-01", dr1.DT_LIMITE_ATUALIZACAO)
                            dteDataC = IIf(IsDBNull(dr1.DT_ANOMES_CANCELAMENTO), "1900-01-01", dr1.DT_ANOMES_CANCELAMENTO)
                            lngProcesso = IIf(IsDBNull(dr1.ID_CADUNI_PROCESSOS), 0, dr1.ID_CADUNI_PROCESSOS)
                        Next
                    End If
                    objObjetoD.ANO = Left(alngAno, 4)
                    objObjetoD.ID_CADUNI_GRUPOS = lngGrupo
                    objObjetoD.ID_CADUNI_PROCESSOS = lngProcesso
                    ' A month start after the cancellation date selects type 2. With a start of
                    ' 01/07/2024, a cancellation on 01/06/2024 gives 2 and one on 01/08/2024 gives
                    ' 1.
                    If dtedataA > dteDataC Then
                        objObjetoD.ID_CADUNI_TIPOS_MENSAGENS = 2
                    Else
                        objObjetoD.ID_CADUNI_TIPOS_MENSAGENS = 1
                    End If
                    objObjectD = objReposD.Select(objObjetoD)
                    If objObjectD.Count > 0 Then
                        For Each dr2 As ENTIDADE.entidadeCaduniGruposMensagens In objObjectD
                            lngTipoMsg = IIf(IsDBNull(dr2.ID_CADUNI_TIPOS_MENSAGENS), 0, dr2.ID_CADUNI_TIPOS_MENSAGENS)
                            ' A null description becomes 0 and reaches the replacements as the
                            ' text "0". lngTipoMsg is also taken from the last returned row rather
                            ' than from the type requested.
                            strMsgCadastral = IIf(IsDBNull(dr2.DESCRICAO_CADUNI_MENSAGENS), 0, dr2.DESCRICAO_CADUNI_MENSAGENS)
                        Next
                    End If
                    ' Type 1 shows the schedule's update deadline. Every other type shows its
                    ' cancellation date. %AAAA% here receives the 4-digit year.
                    If lngTipoMsg = 1 Then
                        strMsgCadastral = Replace(Replace(Replace(strMsgCadastral, "%DD/MM/AAAA%", Format(dteDataUC, "dd/MM/yyyy")), "%XXXXXXXXXXX%", gstrEmpresa_0800), "%AAAA%", Left(alngAno, 4))
                    Else
                        strMsgCadastral = Replace(Replace(Replace(strMsgCadastral, "%DD/MM/AAAA%", Format(dteDataC, "dd/MM/yyyy")), "%XXXXXXXXXXX%", gstrEmpresa_0800), "%AAAA%", Left(alngAno, 4))
                    End If
                Next
            End If
            GetMsgBaixaRenda = strMsgCadastral

        Catch ex As Exception
        End Try

    End Function

#End Region

End Module
