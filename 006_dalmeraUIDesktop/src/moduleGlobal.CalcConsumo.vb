' Shared helpers that look up class descriptions and account IDs, compute meter consumption and
' monthly averages, and build report layouts. The lookups fill an entity with filter values, pass
' it to a repository Select method, and keep the value from the last returned row. The consumption
' calculation handles a meter reading that rolls over past its highest value. The monthly average
' reads invoice records through a repository and can also fill a flex grid with the per-month
' history. The report routine returns index-aligned arrays of row labels and SQL filter fragments,
' plus a pipe-separated column header.
Partial Public Module moduleGlobal


    ''' <summary>
    ''' Returns the DESCRICAO of the class whose numeric ID equals astrCodigo, or an empty string
    ''' when no row matches or the column is DBNull. If several rows come back, the last one wins
    ''' because each iteration overwrites strTemp. A non-numeric code makes CInt throw, and the
    ''' empty Catch then leaves the return value as Nothing.
    ''' </summary>
    Public Function BuscaCdDsClasse(ByVal astrCodigo As String) As String
        Dim strTemp As String
        Dim RepositorioClasse As New dalmera.BLL.Repositorio.repositorioClasses
        Dim objClasse As New dalmera.ENTIDADE.entidadeClasses
        Dim objRetClasse As Object
        Dim objItem As dalmera.ENTIDADE.entidadeClasses

        Try
            strTemp = String.Empty
            ' The code string is converted to an integer ID here, so the lookup is by ID rather
            ' than by code text.
            objClasse.ID = CInt(astrCodigo)
            objRetClasse = RepositorioClasse.Select_1(objClasse)
            If objRetClasse.Count > 0 Then
                For Each objItem In objRetClasse
                    strTemp = IIf(IsDBNull(objItem.DESCRICAO), "", objItem.DESCRICAO)
                Next
            End If
            BuscaCdDsClasse = strTemp
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Looks up the plan-of-accounts row for the account text and returns its ID as a trimmed
    ''' string. For example, a matching row with ID 57 gives "57", and no match gives "0". On an
    ''' exception, Exit Function runs before RetornaConta is assigned, so the caller gets Nothing,
    ''' not the empty string set just above it.
    ''' </summary>
    Public Function RetornaConta(ByVal strConta As String) As String
        Dim strTemp As String
        Dim objEltPlanoConta As New dalmera.ENTIDADE.entidadePlanoContas
        Dim objRepPlanoConta As New dalmera.BLL.Repositorio.repositorioPlanoContas
        Dim objRetBusca As Object
        Dim objreg As dalmera.ENTIDADE.entidadePlanoContas

        Try
            strTemp = String.Empty
            With objEltPlanoConta
                .CONTA = strConta
                ' With ID set to 0, the entity carries no ID filter, so the search relies on CONTA
                ' alone, with ATIVO set as its own comment describes.
                .ID = 0
                .ATIVO = 0 'Sem ordenar, select Id
            End With
            objRetBusca = objRepPlanoConta.Select(objEltPlanoConta)
            If objRetBusca.Count > 0 Then
                For Each objreg In objRetBusca
                    ' A DBNull ID becomes "0", so callers can treat "0" both as no match and as an
                    ' empty ID.
                    strTemp = Convert.ToString(IIf(IsDBNull(objreg.ID),
                                                   "0",
                                                   objreg.ID)).Trim
                Next
            Else
                strTemp = "0"
            End If
        Catch e As Exception
            strTemp = String.Empty
            Exit Function
        End Try
        RetornaConta = strTemp
    End Function

    ''' <summary>
    ''' Works like BuscaCdDsClasse but uses the other class repository and filters by the CODIGO
    ''' text as given, with no numeric conversion. An exception is swallowed and leaves the return
    ''' value as Nothing.
    ''' </summary>
    Public Function BuscaDescricaoClasse(ByVal astrCodigo As String) As String
        Dim strTemp As String
        Dim RepositorioClasse As New dalmera.BLL.Repositorio.repositorioClasse
        Dim objClasse As New dalmera.ENTIDADE.entidadeClasse
        Dim objRetClasse As Object
        Dim objItem As dalmera.ENTIDADE.entidadeClasse

        Try
            strTemp = String.Empty
            objClasse.CODIGO = astrCodigo
            objRetClasse = RepositorioClasse.Select_1(objClasse)
            If objRetClasse.Count > 0 Then
                For Each objItem In objRetClasse
                    strTemp = IIf(IsDBNull(objItem.DESCRICAO), "", objItem.DESCRICAO)
                Next
            End If
            BuscaDescricaoClasse = strTemp
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Returns the consumption for one reading. When aintGeraMedia is 1, the supplied average is
    ''' returned unchanged. A negative current reading gives 0. Otherwise the result is (adjusted
    ''' current reading minus previous reading) times the constant, plus the residue, passed through
    ''' Arredondar with 0 as its second argument. An exception leaves dblTemp at its default of 0.
    ''' </summary>
    Public Function CalcConsumoLido(ByVal adblLeiAnt As Double, _
                           ByVal adblLeitAtual As Double, _
                           ByVal adblConstante As Double, _
                           ByVal aintGeraMedia As Int16, _
                           ByVal adblResiduo As Double, _
                           ByVal adblMedia As Double) As Double

        Dim dblTemp As Double
        Dim dblLeitura As Double

        Try

            If aintGeraMedia <> 1 Then
                If adblLeitAtual >= 0 Then
                    ' A current reading below the previous one is treated as the meter wrapping
                    ' past its highest value. The digit count of the previous reading's integer
                    ' part sets the wrap value. Each case adds 10 to the power of that digit
                    ' count, since 9+1, 99+1 and so on equal 10, 100 and so on.
                    If (adblLeitAtual - adblLeiAnt) < 0 Then

                        'atenção aqui estamos usando uma função que devolve
                        '4.46 para o 4 e caso seja  999999999,45 a função 
                        ' devolve 999999999.
                        Select Case Len(CStr(Truncate(adblLeiAnt, 0)))

                            Case 1
                                dblLeitura = 9 + adblLeitAtual + 1
                            Case 2
                                dblLeitura = 99 + adblLeitAtual + 1
                            Case 3
                                dblLeitura = 999 + adblLeitAtual + 1
                            Case 4
                                ' Worked example: previous reading 9950 has 4 digits, and current
                                ' reading 30 becomes 9999 + 30 + 1 = 10030. The difference is 80,
                                ' so with a constant of 2 and a residue of 0 the consumption is
                                ' 160.
                                dblLeitura = 9999 + adblLeitAtual + 1
                            Case 5
                                dblLeitura = 99999 + adblLeitAtual + 1
                            Case 6
                                dblLeitura = 999999 + adblLeitAtual + 1
                            Case 7
                                dblLeitura = 9999999 + adblLeitAtual + 1
                            Case 8
                                dblLeitura = 99999999 + adblLeitAtual + 1
                            Case 9
                                dblLeitura = 999999999 + adblLeitAtual + 1
                            Case Else
                                ' Readings with ten or more integer digits use the same rule
                                ' written directly as a power of 10, with no explicit +1.
                                dblLeitura = 10 ^ Len(CStr(Truncate(adblLeiAnt, 0))) + adblLeitAtual

                        End Select
                    Else
                        dblLeitura = adblLeitAtual
                    End If

                    If adblResiduo > 0 Then

                        ' The residue is added after multiplying by the constant, so it is not
                        ' scaled.
                        dblTemp = Arredondar((dblLeitura - adblLeiAnt) * adblConstante + (adblResiduo), 0)
                    Else
                        If (dblLeitura - adblLeiAnt) < 0 Then
                            dblTemp = Arredondar((dblLeitura - adblLeiAnt) * adblConstante + (adblResiduo), 0)
                        Else
                            dblTemp = Arredondar((dblLeitura - adblLeiAnt) * adblConstante + (adblResiduo), 0)
                        End If
                    End If
                Else
                    dblTemp = 0
                End If
            Else
                dblTemp = adblMedia
            End If

        Catch ex As Exception

        End Try

        CalcConsumoLido = dblTemp

    End Function

    ''' <summary>
    ''' Averages the kWh item over the invoice records returned by Select_9 for this consumer and
    ''' unit. aintNMeses is passed through the MESANO_REF field. The result is truncated to 2
    ''' decimals, or 0 when no records come back. alngQMedia is ByRef and updated in place, so its
    ''' starting value from the caller affects the count. When ablnGrade is set, amfgAux receives
    ''' one column per record plus label, quantity and average columns.
    ''' </summary>
    Public Function CalcMediaMensal(ByVal astrZona As String, _
                                    ByVal astrLivro As String, _
                                    ByVal astrConta As String, _
                                    ByVal aintNMeses As Int16, _
                                    ByVal alngConsId As Int32, _
                                    ByVal alngUnidId As Int32, _
                                    Optional ByRef alngQMedia As Int32 = 0, _
                                    Optional ByRef ablnGrade As Boolean = False, _
                                    Optional ByRef amfgAux As AxMSFlexGridLib.AxMSFlexGrid = Nothing _
                                    ) As Double

        Dim ablnMedia As String
        Dim intCont1 As Int16
        Dim dblVlrItemkWh As Double
        Dim strRefMoeda As String
        Dim dblVlrMedia As Double
        Dim dblMedia As Double
        Dim strItens As String
        Dim intMesRef As Int32
        Dim intDataCont As Integer
        Dim RepositorioNf As New dalmera.BLL.Repositorio.repositorioNf
        Dim objEltNf As New dalmera.ENTIDADE.entidadeNf
        Dim objRetNf As Object
        Dim objNota As dalmera.ENTIDADE.entidadeNf

        Try
            If ablnGrade Then
                With amfgAux
                    ' Column 0 holds row labels, columns 1..aintNMeses hold the months, and the
                    ' last two hold "Qtde" and "Média", hence the +3. Row 3 gets height 0, so its
                    ' descriptions are hidden.
                    .Cols = aintNMeses + 3
                    .Rows = 4
                    .Clear()
                    .set_RowHeight(3, 0)
                End With
            End If
            ' intDataCont starts at 1 and is incremented before each use, so the first record
            ' lands in grid column 1.
            intDataCont = 1

            With objEltNf
                .ZONA = astrZona
                .LIVRO = astrLivro
                .CONTA = astrConta
                .UNID_ID = alngUnidId
                .CONS_ID = alngConsId
                .MESANO_REF = aintNMeses
                ' The billing month filter comes from the configuration row named
                ' 'mes.ano.faturamento'. That value is reformatted in SQL with STR_TO_DATE and
                ' DATE_FORMAT after prefixing '01/', so it can be matched against the invoice
                ' year-month.
                .ANOMES_FAT = GetValorTabela("", _
                                     "", _
                                     "", "", _
                                     "",
                                     "SELECT DATE_FORMAT(STR_TO_DATE(CONCAT('01/', valor), CONCAT('%', CHAR(100), '/%', CHAR(109), '/%', CHAR(89))), CONCAT('%', CHAR(89), '%', CHAR(109))) " & _
                                     " FROM `configuracoes` WHERE `nome` = 'mes.ano.faturamento'")
            End With
            objRetNf = RepositorioNf.Select_9(objEltNf)
            If objRetNf.Count > 0 Then
                ' The record count is kept as the divisor for the average and as the "Qtde" value.
                intCont1 = CShort(objRetNf.Count)
                For Each objNota In objRetNf
                    intMesRef = IIf(IsDBNull(objNota.MESANO_REF), _
                            0, _
                            objNota.MESANO_REF)
                    If ablnGrade = True Then
                        With amfgAux
                            intDataCont = intDataCont + 1
                            ' The header splits the numeric reference by position. For example,
                            ' 202403 shows as "03/2024".
                            .set_TextMatrix(0, intDataCont - 1, Right(intMesRef, 2) & "/" & Left(intMesRef, 4))
                        End With
                    End If
                    strItens = Trim(IIf(IsDBNull(objNota.ITENSSERV), _
                                    "", _
                                    objNota.ITENSSERV))
                    strRefMoeda = ""
                    dblVlrMedia = 0
                    ablnMedia = ""
                    ' When the items text contains 90410000, the 10 characters starting there are
                    ' used as a reference. They are passed to BuscaVlrItem and BuscaRefItem to
                    ' read that item's value and its description text.
                    If InStr(1, strItens, "90410000") > 0 Then
                        strRefMoeda = Mid(strItens, InStr(1, strItens, "90410000"), 10)
                        dblVlrMedia = BuscaVlrItem(strItens, strRefMoeda)
                        ablnMedia = BuscaRefItem(strItens, strRefMoeda)
                    Else
                        dblVlrMedia = 0
                    End If
                    ' The kWh amount is the value of item 030201008 in the same items text. It is
                    ' summed across all records for the average.
                    dblVlrItemkWh = BuscaVlrItem(strItens, "030201008")
                    dblMedia = dblMedia + dblVlrItemkWh
                    ' alngQMedia counts consecutive records whose 90410000 value is exactly 1. A
                    ' record without it resets the count to 0, unless the count has already passed
                    ' 1. For example, values 1, 1, 0 give 1, 2, 2, while values 1, 0 give 1, 0.
                    If dblVlrMedia = 1 Then
                        alngQMedia = alngQMedia + 1
                    Else
                        If alngQMedia > 1 Then
                        Else
                            alngQMedia = 0
                        End If
                    End If
                    If ablnGrade = True Then
                        With amfgAux
                            .set_TextMatrix(1, intDataCont - 1, dblVlrItemkWh)
                            ' A 90410000 value of 0, including when the item is absent, is
                            ' labelled "LIDO". Any other value, not only 1, is labelled "MÉDIA".
                            .set_TextMatrix(2, intDataCont - 1, IIf(dblVlrMedia = 0, "LIDO", "MÉDIA"))
                            .set_TextMatrix(3, intDataCont - 1, Trim(ablnMedia))
                        End With
                    End If

                Next
            End If

            If intCont1 > 0 Then
                'Numero de meses
                dblVlrMedia = Truncate(dblMedia / intCont1, 2)
                If ablnGrade = True Then
                    With amfgAux
                        .set_TextMatrix(0, 0, "Meses")
                        .set_TextMatrix(1, 0, "kWh")
                        .set_TextMatrix(2, 0, "Ocor.")
                        .set_TextMatrix(3, 0, "Desc.")

                        ' Cols - 2 and Cols - 1 are the two extra columns reserved when the grid
                        ' was sized.
                        .set_TextMatrix(0, .Cols - 2, "Qtde")
                        .set_TextMatrix(1, .Cols - 2, CInt(intCont1))
                        .set_TextMatrix(2, .Cols - 2, CInt(alngQMedia))


                        .set_TextMatrix(0, .Cols - 1, "Média")
                        .set_TextMatrix(1, .Cols - 1, dblVlrMedia)
                    End With
                End If
            Else
                dblVlrMedia = 0
            End If
            CalcMediaMensal = dblVlrMedia
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Returns True for odd numbers. A negative odd number also returns True, because -3 Mod 2 is
    ''' -1, which is not 0.
    ''' </summary>
    Public Function EImpar(ByVal iNum As Integer) As Boolean
        Try
            EImpar = (iNum Mod 2) <> 0
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Fills the report definition used by callers. Each array index pairs a row label with a SQL
    ''' WHERE fragment on CLASSE and TA, and astrCabec lists the columns. Because the parameters are
    ''' ByRef, the caller's variables receive new arrays. Optional arrays the caller omits are
    ''' filled and then discarded.
    ''' </summary>
    Public Sub RelatorioPaisagemPadraoColunas_PCLD(ByRef astrTamcol As String, _
                                           ByRef astrCabec As String, _
                                           ByRef astrTemp As String, _
                                           ByRef astrBranco As String, _
                                           ByRef astrNomClass As Object, _
                                           ByRef astrCondicao As Object, _
                                           Optional ByVal aintSomenteMicroGeradoras As Int16 = 0, _
                                           Optional ByRef astrCondicao_Contabilidade As Object = Nothing, _
                                           Optional ByRef astrCondicao_Contabilidade_itens As Object = Nothing, _
                                           Optional ByRef astrNomClass_Contabilidade_itens As Object = Nothing)

        ' These ReDim calls run before the Try, so every array exists with indexes 0 to 13. Index
        ' 13 is never assigned.
        ReDim astrNomClass(13)
        ReDim astrCondicao(13)
        ReDim astrCondicao_Contabilidade(13)
        ReDim astrCondicao_Contabilidade_itens(13)
        ReDim astrNomClass_Contabilidade_itens(13)
        Try


            astrNomClass(0) = "Residencial"

            astrNomClass(1) = "Industrial"
            astrNomClass(2) = "Comercial"
            astrNomClass(3) = "Rural"
            astrNomClass(4) = "Rural Sup."

            astrNomClass(5) = "P.Público"

            astrNomClass(6) = "I.Pública"

            astrNomClass(7) = "S.Público"

            astrNomClass(8) = "Cons.P.Liv"
            astrNomClass(9) = "Cons.Livre"


            ' Index 10 is a subtotal row, and its condition below excludes classes starting with
            ' 8. Index 11, "C.Próprio", covers exactly those classes, and the "Total" condition at
            ' index 12 admits any class not starting with 'X'.
            astrNomClass(10) = "Sub-Total"

            astrNomClass(11) = "C.Próprio"

            astrNomClass(12) = "Total"
            'No caso da conta contabil antiga 03.02.01
            'essa pega os itens .002, .007 e .008
            astrNomClass_Contabilidade_itens(0) = "Residencial"

            astrNomClass_Contabilidade_itens(1) = "Industrial"
            astrNomClass_Contabilidade_itens(2) = "Comercial"
            astrNomClass_Contabilidade_itens(3) = "Rural"
            astrNomClass_Contabilidade_itens(4) = "Rural Sup."

            astrNomClass_Contabilidade_itens(5) = "P.Público"

            astrNomClass_Contabilidade_itens(6) = "I.Pública"

            astrNomClass_Contabilidade_itens(7) = "S.Público"

            astrNomClass_Contabilidade_itens(8) = "Cons.P.Liv"
            astrNomClass_Contabilidade_itens(9) = "Cons.Livre"


            ' The label at index 10 is blank in this set, because the Contabilidade conditions use
            ' index 10 for classes starting with 8 rather than for a subtotal.
            astrNomClass_Contabilidade_itens(10) = ""

            astrNomClass_Contabilidade_itens(11) = "C.Próprio"

            astrNomClass_Contabilidade_itens(12) = "Total"

            ' Rows 0 to 7 all exclude TA starting with 'AL', so those records are counted only in
            ' rows 8 and 9.
            astrCondicao(0) = " LEFT(CLASSE, 1) = '9' AND LEFT(TA, 2) <> 'AL' "

            ' Adding +0 makes MySQL compare the leading character as a number, so classes starting
            ' with 0, 1, 2 or 3 fall into this row.
            astrCondicao(1) = " (LEFT(CLASSE, 1)+0) BETWEEN 0 AND 3 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao(2) = " LEFT(CLASSE, 1) = '4' AND LEFT(TA, 2) <> 'AL' "
            ' Class 5 is split by TA: a TA starting with 'AX' goes to row 4 and any other TA goes
            ' to row 3, so no class 5 record appears in both.
            astrCondicao(3) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) <> 'AX' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao(4) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) = 'AX'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao(5) = " (LEFT(CLASSE, 2)+0) BETWEEN 61 AND 63 AND LEFT(TA, 2) <> 'AL' "

            astrCondicao(6) = " LEFT(CLASSE, 2) = '64'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao(7) = " LEFT(CLASSE, 1) = '7'  AND LEFT(TA, 2) <> 'AL' "

            ' Row 8 matches TA exactly equal to 'ALS'. Row 9 matches TA that trims to exactly
            ' 'AL'.
            astrCondicao(8) = " TA = 'ALS' "
            astrCondicao(9) = " TRIM(TA) = 'AL' "
            astrCondicao(10) = " LEFT(CLASSE, 1) <> 8"
            astrCondicao(11) = " LEFT(CLASSE, 1) = 8"
            astrCondicao(12) = " LEFT(CLASSE, 1) <> 'X'"

            '----CONTABILIDADE--------
            astrCondicao_Contabilidade(0) = " LEFT(CLASSE, 1) = '9' AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade(1) = " (LEFT(CLASSE, 1)+0) BETWEEN 0 AND 3 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(2) = " LEFT(CLASSE, 1) = '4' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(3) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) <> 'AX' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade(4) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) = 'AX'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade(5) = " (LEFT(CLASSE, 2)+0) BETWEEN 61 AND 63 AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade(6) = " LEFT(CLASSE, 2) = '64'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade(7) = " LEFT(CLASSE, 1) = '7'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade(8) = " TA = 'ALS' "
            astrCondicao_Contabilidade(9) = " TRIM(TA) = 'AL' "
            astrCondicao_Contabilidade(10) = " LEFT(CLASSE, 1) = 8"
            '---------CONTABILIDADE---------------------
            'No caso da conta contabil antiga 03.02.01
            'essa pega os itens .002, .007 e .008
            astrCondicao_Contabilidade_itens(0) = " LEFT(CLASSE, 1) = '9' AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade_itens(1) = " (LEFT(CLASSE, 1)+0) BETWEEN 0 AND 3 AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(2) = " LEFT(CLASSE, 1) = '4' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(3) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) <> 'AX' AND LEFT(TA, 2) <> 'AL' "
            astrCondicao_Contabilidade_itens(4) = " LEFT(CLASSE, 1) = '5' AND LEFT(TA, 2) = 'AX'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade_itens(5) = " (LEFT(CLASSE, 2)+0) BETWEEN 61 AND 63 AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade_itens(6) = " LEFT(CLASSE, 2) = '64'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade_itens(7) = " LEFT(CLASSE, 1) = '7'  AND LEFT(TA, 2) <> 'AL' "

            astrCondicao_Contabilidade_itens(8) = " TA = 'ALS' "
            astrCondicao_Contabilidade_itens(9) = " TRIM(TA) = 'AL' "
            astrCondicao_Contabilidade_itens(10) = " LEFT(CLASSE, 1) = 8"
            '----COLUNAS

            astrCabec = ""
            ' The header has 20 titles separated by '|', with no trailing separator after "Total".
            astrCabec = astrCabec & "Classe|"
            astrCabec = astrCabec & "NºCons|"
            astrCabec = astrCabec & "KWh Fat|"
            astrCabec = astrCabec & "Forn.Liquido|"
            astrCabec = astrCabec & "Bandeira|"
            astrCabec = astrCabec & "ICMS|"
            astrCabec = astrCabec & "Pis|"
            astrCabec = astrCabec & "Cofins|"
            astrCabec = astrCabec & "Reativo|"
            astrCabec = astrCabec & "Importe|"
            astrCabec = astrCabec & "Ilum.Pub|"
            astrCabec = astrCabec & "J.Eletr.|"
            astrCabec = astrCabec & "Taxados|"
            astrCabec = astrCabec & "Diversos|"
            astrCabec = astrCabec & "Convenios|"
            astrCabec = astrCabec & "ECE/Mult/icms|"
            astrCabec = astrCabec & "Reverso|"
            astrCabec = astrCabec & "Retenção|"
            astrCabec = astrCabec & "Sub.Trib.|"
            astrCabec = astrCabec & "Total"

            ' astrTemp and astrBranco are returned empty, so the caller fills them later.
            astrTemp = ""

            astrBranco = ""

        Catch ex As Exception

        End Try

    End Sub


 End Module
