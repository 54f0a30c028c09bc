' Collects shared helpers for the desktop UI: spelling whole numbers as Portuguese words, reading
' a file into bytes, checking CPF and CNPJ check digits, and a few database lookups and updates.
' The database helpers share one pattern. They build a SQL string, store it in
' entidadeAtualizaBancoDados.QUERY_NAME, and pass that entity to repositorioAtualizaBancoDados,
' calling Consultar for a DataTable or Execute for a statement. BuscaQtdeSuspensao relies on fnMod
' for its leap-year test. sDadosEmpresa reads the company code from
' moduleGlobal.gintEmpresa_Codigo, so that value must be set beforehand. Apart from carregaImagem,
' each routine ends in a Catch, so errors come back as a default result (False, 0, an empty
' string) rather than reaching the caller.
Imports System.IO
Imports System.Net.Mail
Imports MimeKit
Imports MimeKit.Utils
Imports dalmera.ENTIDADE
Imports System.DirectoryServices
Imports Microsoft.VisualBasic.Compatibility

Partial Module ModuloGlobal

    ''' <summary>
    ''' Builds the words recursively: each branch spells its leading part by calling itself on the
    ''' quotient and its rest by calling itself on the remainder. Tens and hundreds join with " e ".
    ''' Thousands and above use " e " when the remainder is 100 or less and ", " otherwise. Example:
    ''' 1234 gives "Mil, " plus 234, which gives "Duzentos e " plus 34, then "Trinta e Quatro ", so
    ''' the result is "Mil, Duzentos e Trinta e Quatro ".
    ''' </summary>
    Public Function getInteger(number As Decimal) As String

        Try
            ' Int rounds down, so fractions are dropped and a negative such as -2.5 becomes -3
            ' before the sign branch.
            number = Int(number)

            Select Case number
                Case < 0
                    ' A negative is spelled as a minus sign before the words for its absolute
                    ' value.
                    getInteger = "-" & getInteger(-number)
                Case 0
                    ' Zero yields an empty string rather than a word.
                    getInteger = ""
                Case 1 To 19
                    Dim arr() As String =
                            {"Um", "Dois", "Três", "Quatro", "Cinco", "Seis",
                            "Sete", "Oito", "Nove", "Dez", "Onze", "Doze", "Treze",
                            "Quatorze", "Quinze", "Dezesseis", "Dezessete", "Dezoito",
                            "Dezenove"}
                    ' The table is zero-based, so 7 reads arr(6), "Sete", and the piece ends with
                    ' a trailing space.
                    getInteger = arr(number - 1) & " "

                Case 20 To 99
                    Dim arr() As String =
                           {"Vinte", "Trinta", "Quarenta", "Cinquenta", "Sessenta",
                           "Setenta", "Oitenta", "Noventa"}
                    If number Mod 10 = 0 Then
                        ' The tens word is number \ 10 minus 2, so 40 reads arr(2), "Quarenta". A
                        ' non-zero units digit follows " e ", so 45 gives "Quarenta e Cinco ".
                        getInteger = arr(CType(number \ 10, Int64) - 2) & " "
                    Else
                        getInteger = arr(CType(number \ 10, Int64) - 2) & " e " & getInteger(number Mod 10)
                    End If

                Case 100
                    ' Only exactly 100 is "Cem"; from 101 the hundreds word is "Cento", so 150
                    ' becomes "Cento e Cinquenta ".
                    getInteger = "Cem "
                Case 101 To 999
                    Dim arr() As String =
                           {"Cento", "Duzentos", "Trezentos", "Quatrocentos",
                           "Quinhentos", "Seiscentos", "Setecentos", "Oitocentos",
                           "Novecentos"}
                    If number Mod 100 = 0 Then
                        getInteger = arr(CType(number \ 100, Int64) - 1) & " "
                    Else
                        getInteger = arr(CType(number \ 100, Int64) - 1) & " e " & getInteger(number Mod 100)
                    End If


                Case 1000 To 1999
                    ' One thousand to 1999 is written without a leading "Um". A remainder up to
                    ' 100 joins with "Mil e " (1050 gives "Mil e Cinquenta "), and a larger one
                    ' joins with "Mil, ".
                    Select Case number Mod 1000
                        Case 0
                            getInteger = "Mil"

                        Case Is <= 100
                            getInteger = "Mil e " & getInteger(number Mod 1000)

                        Case Else
                            getInteger = "Mil, " & getInteger(number Mod 1000)

                    End Select


                Case 2000 To 999999
                    ' From 2000 the thousands count is spelled first and then followed by "Mil",
                    ' e.g. 2500 gives "Dois " + "Mil, " + "Quinhentos ".
                    Select Case number Mod 1000
                        Case 0
                            getInteger = getInteger(number \ 1000) & "Mil"

                        Case Is <= 100
                            getInteger = getInteger(number \ 1000) & "Mil e " & getInteger(number Mod 1000)

                        Case Else
                            getInteger = getInteger(number \ 1000) & "Mil, " & getInteger(number Mod 1000)

                    End Select


                Case 1000000 To 1999999
                    ' Exactly one million is "Um Milhão". Otherwise the quotient here is 1, so the
                    ' words start "Um Milhão" and the remainder follows.
                    Select Case number Mod 1000000
                        Case 0
                            getInteger = "Um Milhão"

                        Case Is <= 100
                            getInteger = getInteger(CType(number \ 1000000, Int64)) & "Milhão e " & getInteger(number Mod 1000000)

                        Case Else
                            getInteger = getInteger(CType(number \ 1000000, Int64)) & "Milhão, " & getInteger(number Mod 1000000)

                    End Select


                Case 2000000 To 999999999
                    ' The millions count is spelled by recursion and followed by the plural
                    ' "Milhões", with the remainder joined by " e " up to 100 and ", " above.
                    Select Case number Mod 1000000
                        Case 0
                            getInteger = getInteger(CType(number \ 1000000, Int64)) & " Milhões"

                        Case Is <= 100
                            getInteger = getInteger(CType(number \ 1000000, Int64)) & "Milhões e " & getInteger(number Mod 1000000)

                        Case Else
                            getInteger = getInteger(CType(number \ 1000000, Int64)) & "Milhões, " & getInteger(number Mod 1000000)

                    End Select

                Case 1000000000 To 1999999999
                    ' Uses the same scheme for one billion up to 1999999999, with the singular
                    ' "Bilhão".
                    Select Case number Mod 1000000000
                        Case 0
                            getInteger = "Um Bilhão"

                        Case Is <= 100
                            getInteger = getInteger(CType(number \ 1000000000, Int64)) & "Bilhão e " & getInteger(number Mod 1000000000)

                        Case Else
                            getInteger = getInteger(CType(number \ 1000000000, Int64)) & "Bilhão, " & getInteger(number Mod 1000000000)

                    End Select

                Case Else
                    ' Everything from two billion up uses the plural "Bilhões", with the billions
                    ' count spelled recursively.
                    Select Case number Mod 1000000000
                        Case 0
                            getInteger = getInteger(CType(number \ 1000000000, Int64)) & " Bilhões"

                        Case Is <= 100
                            getInteger = getInteger(CType(number \ 1000000000, Int64)) & "Bilhões e " & getInteger(number Mod 1000000000)

                        Case Else
                            getInteger = getInteger(CType(number \ 1000000000, Int64)) & "Bilhões, " & getInteger(number Mod 1000000000)

                    End Select
            End Select

        Catch ex As Exception
            ' Any exception during the recursion returns an empty string instead of propagating.
            getInteger = ""
        End Try

    End Function


#Region " Carrega Imagem para logotipo "

    ''' <summary>
    ''' Reads the whole file in one ReadBytes call sized to the stream length, so the file must
    ''' exist and its length must fit in Int32. There is no Catch here, so errors such as a missing
    ''' file reach the caller.
    ''' </summary>
    Private Function carregaImagem(ByVal fileName As String) As Byte()
        Dim fs As New FileStream(fileName, FileMode.Open, FileAccess.Read)
        Dim br As New BinaryReader(fs)
        carregaImagem = br.ReadBytes(Convert.ToInt32((br.BaseStream.Length)))
    End Function

#End Region

#Region "Validações"

    ''' <summary>
    ''' Returns the default False unless both check digits match. Only digits are expected: Val
    ''' turns other characters into 0, and a value formatted with dots and a dash exceeds 11
    ''' characters and is rejected.
    ''' </summary>
    Public Function CPFOk(strNumeroCPF As String) As Boolean

        Try
            If Len(strNumeroCPF) = 0 Or Len(strNumeroCPF) > 11 Then
                Exit Function
            End If

            If Len(strNumeroCPF) < 11 Then
                ' Left-pads with zeros so that a value whose leading zeros were lost, such as a
                ' 10-digit number, is checked as 11 digits.
                strNumeroCPF = New String("0"c, 11 - Len(strNumeroCPF)) & strNumeroCPF
            End If

            Dim somatorio As Integer
            Dim peso As Integer
            Dim digito As Integer

            ' Pass 9 checks the tenth digit from digits 1–9, and pass 10 checks the eleventh digit
            ' from digits 1–10. The weights start at 2 on the rightmost digit used and rise by one
            ' moving left.
            For contador As Integer = 9 To 10
                peso = 2
                somatorio = 0
                For c = contador To 1 Step -1
                    somatorio += Val(Mid(strNumeroCPF, c, 1)) * peso
                    peso += 1
                Next

                ' A remainder of 0 or 1 means digit 0; otherwise the digit is 11 minus the
                ' remainder. For a weighted sum of 295, 295 Mod 11 = 9, so the expected digit is
                ' 2.
                If somatorio Mod 11 < 2 Then
                    digito = 0
                Else
                    digito = 11 - (somatorio Mod 11)
                End If

                ' The first mismatch exits with False before the second pass runs.
                If (digito <> Val(Mid(strNumeroCPF, contador + 1, 1))) Then
                    Exit Function
                End If
            Next

            CPFOk = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Accepts exactly 14 characters after trimming, so dots, slash and dash must be removed first.
    ''' As in the CPF check, non-digits count as 0.
    ''' </summary>
    Public Function Int_Valida_CNPJ(astrCNPJ As String) As Boolean

        Try

            Dim intPeso As Integer
            Dim intDigito As Integer
            Dim intDV1 As Integer
            Dim intDV2 As Integer
            Dim i As Integer
            Dim lngResto As Long
            Dim lngSoma As Long
            Dim blnValido As Boolean

            blnValido = False

            astrCNPJ = Trim(astrCNPJ)

            If Len(astrCNPJ) = 14 Then
                ' Pass 5 weighs digits 1–12 with 5,4,3,2,9,8,7,6,5,4,3,2. Pass 6 weighs digits
                ' 1–13 starting at 6, and the weight wraps from 2 back to 9.
                For intDigito = 5 To 6
                    lngSoma = 0
                    intPeso = intDigito
                    For i = 1 To (intDigito + 7)
                        lngSoma = lngSoma + (Val(Mid(astrCNPJ, i, 1)) * intPeso)
                        intPeso = IIf(intPeso > 2, intPeso - 1, 9)
                    Next i
                    lngResto = (lngSoma Mod 11)

                    If intDigito = 5 Then
                        ' Each check digit is 11 minus the remainder, or 0 when the remainder is 0
                        ' or 1; a remainder of 3 gives 8.
                        intDV1 = IIf(lngResto > 1, 11 - lngResto, 0)
                    End If

                    If intDigito = 6 Then
                        intDV2 = IIf(lngResto > 1, 11 - lngResto, 0)
                    End If
                Next intDigito

                ' The result is True only if both computed digits equal characters 13 and 14.
                If intDV1 = Val(Mid$(astrCNPJ, 13, 1)) And _
                   intDV2 = Val(Mid$(astrCNPJ, 14, 1)) Then

                    blnValido = True
                End If
            End If

            Int_Valida_CNPJ = blnValido

        Catch ex As Exception

        End Try

    End Function
#End Region

    ''' <summary>
    ''' Counts rows in concorte2 for the given consumer, and for the unit too when alngUnidId is
    ''' positive, whose datacorte falls within roughly the past year. It returns 0 when nothing
    ''' matches or on error.
    ''' </summary>
    Public Function BuscaQtdeSuspensao(alngConsId As Long, alngUnidId As Long, alngQtde As Long) As Long

        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objPersistencia As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            Dim intUltimoDiaMes As Integer
            Dim iAno As Integer

            Dim dteData As Date
            Dim dteCorte As Date

            Dim strRef As String
            Dim ldtbResultado As DataTable

            Dim lngQtde As Long

            dteData = Now

            ' Only a year divisible by 4 gives fnMod 0, which makes the look-back 366 days instead
            ' of 365.
            iAno = fnMod(Year(dteData), 4)
            intUltimoDiaMes = IIf(iAno = 0, 366, 365)
            dteCorte = DateAdd(DateInterval.Day, -intUltimoDiaMes, dteData)

            lngQtde = 0
            strRef = ""
            strRef = strRef & "SELECT " & _
                            "`cons_id`, " & _
                            IIf(alngUnidId > 0, "`unid_id`,", "") & _
                            "COUNT(*) `qtde` "
            strRef = strRef & "FROM `concorte2` "
            ' The bounds are literal timestamps: rows up to 00:00:01 today and from 23:59:59 on
            ' the cutoff day, so most of both end days fall outside the window.
            strRef = strRef & "WHERE (`datacorte` <= '" & Format(dteData, "yyyy-MM-dd") & " 00:00:01' AND `datacorte` >= '" & Format(dteCorte, "yyyy-MM-dd") & " 23:59:59') "
            strRef = strRef & "AND `cons_id` = " & alngConsId & " "

            If alngUnidId > 0 Then
                strRef = strRef & "AND `unid_id` = " & alngUnidId & " "
            End If

            ' Grouping by the same keys the WHERE clause fixes yields at most one row, whose qtde
            ' is the count.
            strRef = strRef & "GROUP BY `cons_id`" & IIf(alngUnidId > 0, ",`unid_id`", "") & " "

            strRef = strRef & "ORDER BY `cons_id` ASC, " & IIf(alngUnidId > 0, "`unid_id` ASC, ", "") & "`datacorte` DESC "

            ' alngQtde only caps the number of grouped rows. A value of 0 returns no rows and so a
            ' result of 0, while any positive value returns the single count.
            strRef = strRef & "LIMIT 0, " & alngQtde & " "

            objEntidade.QUERY_NAME = strRef
            ldtbResultado = objPersistencia.Consultar(objEntidade)

            If ldtbResultado.Rows.Count > 0 Then
                For Each ldtbRow As DataRow In ldtbResultado.Rows
                    ' A NULL count reads as 0; with one grouped row the loop just takes its value.
                    lngQtde = IIf(IsDBNull(ldtbRow!qtde), 0, ldtbRow!qtde)
                Next
            End If

            BuscaQtdeSuspensao = lngQtde

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Computes valor minus Divisor times (valor / Divisor converted to Integer). That conversion
    ''' rounds rather than truncates, so results can be negative: fnMod(7, 4) = 7 - 4*2 = -1. Exact
    ''' multiples still give 0.
    ''' </summary>
    Public Function fnMod(valor, Divisor) As Integer

        Try

            Dim intResto As Integer

            intResto = 0

            If IsNumeric(valor) And _
                IsNumeric(Divisor) Then
                ' A zero or negative divisor, or a non-numeric argument, shows a message box and
                ' returns 1, so a caller testing for 0 treats the input as not divisible.
                If Divisor > 0 Then
                    intResto = CType((valor - (Divisor * CType((valor / Divisor), Integer))), Integer)
                Else
                    MsgBox("Divisor não pode ser ZERO!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                    intResto = 1
                End If
            Else
                MsgBox("A parametro valor ou parametro divisor não é um valor numérico!", MsgBoxStyle.Critical, "Mensagem do Sistema")
                intResto = 1
            End If

            fnMod = intResto

        Catch ex As Exception

        End Try

    End Function

#Region " Verifica o medidor do serviço "

    ''' <summary>
    ''' Looks up a code in codigos, limited to situacao 'A' and flgproc 'O', and returns True only
    ''' when its trimmed flgmedidor is "S". No row, a NULL or any other value gives False.
    ''' </summary>
    Public Function PegaFlgMedidorServico(ByVal astrCodigo As String) As Boolean

        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objPersistencia As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            Dim ldtbResultado As DataTable

            Dim strRef As String
            Dim strFlg As String
            Dim blnMedidor As Boolean

            strRef = ""

            strRef = strRef & "  SELECT `codigos`.`num`, "
            strRef = strRef & "         `codigos`.`descri`, "
            strRef = strRef & "         `codigos`.`flgmedidor` "
            strRef = strRef & "    FROM `codigos` "

            ' Backslashes are doubled before single quotes so the code can sit inside the
            ' single-quoted literal.
            strRef = strRef & "   WHERE `codigos`.`num` = '" & Replace(Replace(astrCodigo, "\", "\\"), "'", "''") & "' "
            strRef = strRef & "     AND `situacao` = 'A' AND `flgproc` = 'O' "

            strRef = strRef & "   LIMIT 0, 1 "

            objEntidade.QUERY_NAME = strRef
            ldtbResultado = objPersistencia.Consultar(objEntidade)

            If ldtbResultado.Rows.Count > 0 Then
                For Each ldtbRow As DataRow In ldtbResultado.Rows
                    strFlg = Trim(IIf(IsDBNull(ldtbRow!flgmedidor), "N", ldtbRow!flgmedidor))

                    blnMedidor = (strFlg = "S")
                Next
            Else
                blnMedidor = False
            End If

            ldtbResultado = Nothing

            PegaFlgMedidorServico = blnMedidor

        Catch ex As Exception

        End Try

    End Function

#End Region

#Region " Busca dados da empresa para imprimir contas "

    ''' <summary>
    ''' Fills the ByRef arguments from the EMPRESA row whose codigo is
    ''' moduleGlobal.gintEmpresa_Codigo. NULL text columns become "" and a NULL logo becomes
    ''' Nothing. If no row is found the arguments keep their incoming values, and an error partway
    ''' leaves the ones not yet assigned unchanged.
    ''' </summary>
    Public Sub sDadosEmpresa(ByRef Limagem() As Byte, ByRef sNomeEmpresa As String, ByRef sEnderecoEmpresa As String, ByRef sCepEmpresa As String, ByRef sCidadeEmpresa As String, ByRef sUFempresa As String, ByRef sBairroEmpresa As String, ByRef sFoneEmpresa As String, ByRef sWebEmpresa As String, Optional ByRef sCpfCnpj As String = "", Optional ByRef sIE As String = "")

        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objPersistencia As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            Dim strRef As String
            Dim ldtbResultado As DataTable

            strRef = ""
            strRef = "SELECT * FROM EMPRESA B WHERE B.codigo = " & moduleGlobal.gintEmpresa_Codigo

            objEntidade.QUERY_NAME = strRef
            ldtbResultado = objPersistencia.Consultar(objEntidade)

            If ldtbResultado.Rows.Count > 0 Then
                For Each ldtbRow As DataRow In ldtbResultado.Rows

                    Limagem = IIf(IsDBNull(ldtbRow!logotipo), Nothing, ldtbRow!logotipo)

                    sNomeEmpresa = IIf(IsDBNull(ldtbRow!nome), "", ldtbRow!nome)
                    sEnderecoEmpresa = IIf(IsDBNull(ldtbRow!endereco), "", ldtbRow!endereco)

                    ' The stored CEP goes through the "00000-000" mask to insert the dash.
                    sCepEmpresa = VB6.Format(IIf(IsDBNull(ldtbRow!cep), "", ldtbRow!cep), "00000-000")
                    sCidadeEmpresa = IIf(IsDBNull(ldtbRow!municipio), "", ldtbRow!municipio)
                    sUFempresa = IIf(IsDBNull(ldtbRow!uf), "", ldtbRow!uf)

                    sBairroEmpresa = IIf(IsDBNull(ldtbRow!bairro), "", ldtbRow!bairro)

                    sFoneEmpresa = IIf(IsDBNull(ldtbRow!fone), "", ldtbRow!fone)
                    sWebEmpresa = IIf(IsDBNull(ldtbRow!website), "", ldtbRow!website)
                    sCpfCnpj = IIf(IsDBNull(ldtbRow!cnpj), "", ldtbRow!cnpj)
                    sIE = IIf(IsDBNull(ldtbRow!insc), "", ldtbRow!insc)
                Next
            Else

            End If

            ldtbResultado = Nothing

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Funções de atualização do banco de dados"

    ''' <summary>
    ''' Updates one uc_faturamento row by id. It always sets situacao and picks which date columns
    ''' to write from astrTipo and astrSituacao, with adteAuxiliar supplying every date as
    ''' yyyy-MM-dd.
    ''' </summary>
    Public Sub AtualizaSituacaoUnidade(ByVal alngUnidId As Long, ByVal astrGrupo As String, ByVal astrSituacao As String, ByVal adteAuxiliar As Date, Optional ByVal astrTipo As String = "OS", Optional ByVal astrRetiraMedidor As String = "N")

        Dim objEntidade As New entidadeAtualizaBancoDados
        Dim objPersistencia As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            Dim strExec As String
            Dim ldtbResultado As DataTable

            strExec = ""

            strExec = strExec & "UPDATE uc_faturamento "
            ' The value goes inside a double-quoted literal, so backslashes and double quotes are
            ' doubled first.
            strExec = strExec & "   SET situacao = """ & Replace(Replace(astrSituacao, "\", "\\"), """", """""") & """ "

            ' Type "NO" writes the same date to data_ligacao, dtainstmedidor and data_entrada
            ' whatever the situation code is.
            If astrTipo = "NO" Then
                strExec = strExec & ", data_ligacao = """ & VB6.Format(adteAuxiliar, "yyyy-MM-dd") & """ "
                strExec = strExec & ", dtainstmedidor  = """ & VB6.Format(adteAuxiliar, "yyyy-MM-dd") & """ "
                strExec = strExec & ", data_entrada  = """ & VB6.Format(adteAuxiliar, "yyyy-MM-dd") & """ "

            Else
                ' Otherwise the situation code picks the columns, compared case-sensitively. "L"
                ' stamps data_religacao and clears data_corte, "D" or "I" stamps
                ' data_desligamento, "C" stamps data_corte, and any other code changes only
                ' situacao.
                If astrSituacao = "L" Then
                    strExec = strExec & ", data_religacao = """ & VB6.Format(adteAuxiliar, "yyyy-MM-dd") & """ "
                    strExec = strExec & ", data_corte = NULL "
                ElseIf astrSituacao = "D" Or astrSituacao = "I" Then
                    strExec = strExec & ", data_desligamento = """ & VB6.Format(adteAuxiliar, "yyyy-MM-dd") & """ "
                    ' When astrRetiraMedidor is "S", group B blanks num and group A blanks eletr,
                    ' with the group compared case-insensitively; other groups leave both columns
                    ' alone.
                    If astrRetiraMedidor = "S" Then
                        If UCase(astrGrupo) = "B" Then
                            strExec = strExec & ", num = ''"
                        ElseIf UCase(astrGrupo) = "A" Then
                            strExec = strExec & ", eletr = ''"
                        End If
                    End If
                ElseIf astrSituacao = "C" Then
                    strExec = strExec & ", data_corte = """ & VB6.Format(adteAuxiliar, "yyyy-MM-dd") & """ "
                End If
            End If

            strExec = strExec & " WHERE id = " & alngUnidId & " "

            objEntidade.QUERY_NAME = strExec
            ' Execute runs the statement; nothing is read back, and any error is swallowed by the
            ' Catch.
            objPersistencia.Execute(objEntidade)

        Catch ex As Exception

        End Try

    End Sub
#End Region


End Module
