' Builds report data from receipt totals in three independent ways: flattening a daily-totals
' DataTable into pipe-delimited text, running one grouped SQL query per code group to produce
' detail and total rows, and resolving a bank number to its display name.
' ImprimeDetalhamentosPaisagem loops over parallel arrays of WHERE clauses and group titles,
' queries through the TempRecbtos repository, and fills a five-column string table. The methods
' share no module state, and each rethrows any exception unchanged to its caller.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module moduleGlobal

    ''' <summary>
    ''' Produces one text line per DataRow, with fields separated by "|" in a fixed order. Null
    ''' numeric cells print as zero, and a null nmbanco prints as empty. The flag adds exactly one
    ''' optional field: with 0 or 1 a line has 21 fields, and with any other value it has 20.
    ''' </summary>
    Public Function RelatorioPaisagemMontaTempDiario(ByVal dt As DataTable, Optional ByVal aintSomenteMicroGeradora As Short = 0) As String
        Dim strMontadoC As String
        Dim EntidadeTempRecbtos As New dalmera.ENTIDADE.entidadeTempRecbtos
        Dim RepositorioTempRecbtos As New dalmera.BLL.Repositorio.repositorioTempRecbtos


        Try


            For Each itens As DataRow In dt.Rows
                ' Each row's line follows the previous one after a vbCrLf. An empty table never
                ' assigns it, and the function then returns Nothing.
                If strMontadoC <> "" Then strMontadoC = strMontadoC & vbCrLf


                'ncons
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("ncons")), 0, itens("ncons")), "#,##0") & "|"

                'kwhf
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("kwhf")), 0, itens("kwhf")), "#,##0.00") & "|"

                'consumo
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("consumo")), 0, itens("consumo")), "#,##0.00") & "|"

                'bandeira
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("bandeira")), 0, itens("bandeira")), "#,##0.00") & "|"

                'icms
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("icms")), 0, itens("icms")), "#,##0.00") & "|"

                'pis
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("pis")), 0, itens("pis")), "#,##0.00") & "|"

                'cofins
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("cofins")), 0, itens("cofins")), "#,##0.00") & "|"

                'reativo
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("reativo")), 0, itens("reativo")), "#,##0.00") & "|"

                ' With the flag at 1, reversoimporte goes just before importe and ece is left out.
                ' The field positions after this point therefore shift depending on the flag.
                If aintSomenteMicroGeradora = 1 Then
                    'reversoimporte
                    strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("reversoimporte")), 0, itens("reversoimporte")), "#,##0.00") & "|"
                End If
                'importe
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("importe")), 0, itens("importe")), "#,##0.00") & "|"

                'tip
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("tip")), 0, itens("tip")), "#,##0.00") & "|"

                'eletrobras
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("eletrobras")), 0, itens("eletrobras")), "#,##0.00") & "|"

                'taxados
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("taxados")), 0, itens("taxados")), "#,##0.00") & "|"

                'diversos
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("diversos")), 0, itens("diversos")), "#,##0.00") & "|"

                'convenios
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("convenios")), 0, itens("convenios")), "#,##0.00") & "|"

                ' With the flag at 0, ece goes between convenios and reverso instead of
                ' reversoimporte.
                If aintSomenteMicroGeradora = 0 Then
                    'ECE
                    strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("ece")), 0, itens("ece")), "#,##0.00") & "|"
                End If

                'reverso
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("reverso")), 0, itens("reverso")), "#,##0.00") & "|"

                'retencao
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("retencao")), 0, itens("retencao")), "#,##0.00") & "|"

                'icms_st
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("icms_st")), 0, itens("icms_st")) +
                                                   IIf(IsDBNull(itens("pis_st")), 0, itens("pis_st")) +
                                                   IIf(IsDBNull(itens("cofins_st")), 0, itens("cofins_st")), "#,##0.00") & "|"

                'TOTAL  
                strMontadoC = strMontadoC & Format(IIf(IsDBNull(itens("total")), 0, itens("total")), "#,##0.00") & "|"

                'nmbanco
                strMontadoC = strMontadoC & IIf(IsDBNull(itens("nmbanco")), "", itens("nmbanco")) & "|"

                'banco
                strMontadoC = strMontadoC & IIf(IsDBNull(itens("banco")), 0, itens("banco"))

            Next

            ' The last field, banco, has no trailing "|", and no vbCrLf follows the final row.
            Return strMontadoC
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a table with CODIGO, DESCRICAO, VALOR, TOTAL and GRUPO columns. For each of the 11
    ''' code groups it appends one row per code and then a "Total" row. aintTpRel 0 sums the whole
    ''' table, and 1 restricts the sums to the single payment date adteFxIni.
    ''' </summary>
    Public Function ImprimeDetalhamentosPaisagem(ByVal astrTabelaItens As String, ByVal aintTpRel As Short, Optional ByVal aintTipo As Short = 0, Optional ByVal adteFxIni As Date = Nothing, Optional ByVal adteFxFim As Date = Nothing) As DataTable
        Dim eDescri As String
        Dim intI As Integer
        Dim strCodsIgnorados(11) As String
        Dim strCodsNomeTotal(11) As String
        Dim astrCodigo As String
        Dim astrDescricao As String
        Dim adblValor As Double
        Dim adblTotal As Double
        Dim astrxTabela As String

        Dim dt As DataTable

        Dim EntidadeTempRecbtos As New dalmera.ENTIDADE.entidadeTempRecbtos
        Dim RepositorioTempRecbtos As New dalmera.BLL.Repositorio.repositorioTempRecbtos
        Dim dtTempRecbtos As New DataTable

        Try
            ' Slots 1 to 11 of both arrays go together: the WHERE clause at index i is labelled
            ' with strCodsNomeTotal(i). Index 0 is never set or read, because the loop starts at
            ' 1. To add a group, fill the same index in both arrays.
            strCodsIgnorados(1) = " WHERE (MID(codigo,1,4) IN('9040','9050') OR codigo IN('9070000051'))"
            strCodsIgnorados(2) = " WHERE ((MID(codigo, 1, 4)='9080' AND codigo NOT IN('9080000092','9080000098')) OR codigo IN('9070000061','9070000066','9070000067')) "
            strCodsIgnorados(3) = " WHERE MID(codigo,1,4)='9070' AND codigo NOT IN('9070000004','9070000051','9070000082','9070000087','9070000088','9070000090','9070000091','9070000092','9070000093','9070000079','9070000061','9070000066','9070000067') "
            strCodsIgnorados(4) = " WHERE codigo IN('0302020032','9080000098','9070000087','9070000091', '9080000092','9070000004','9070000090','9070000092','9070000093') "
            strCodsIgnorados(5) = " WHERE codigo = '9070000082' "
            strCodsIgnorados(6) = " WHERE MID(codigo,1,4)='9030' "
            strCodsIgnorados(7) = " WHERE codigo = '9070000079' "
            strCodsIgnorados(8) = " WHERE (codigo='9070000088' OR MID(codigo,1,4)='9090') "
            strCodsIgnorados(9) = " WHERE codigo IN('0302020051','0302020052','0302020053','0302020054','0302020055','0302020056','0302020057','0302020058') "
            strCodsIgnorados(10) = " WHERE codigo IN('0602020001','0602020002','0602020003','0604020001','0604020002','0604020003') "
            strCodsIgnorados(11) = " WHERE codigo IN('0302020008','0302020015','0302020011','0302020010','0302020023','0302020072','0302020031','0302020029','0302020030','0302020021','0302020022','0302020013','0302020014') "

            strCodsNomeTotal(1) = "Taxados"
            strCodsNomeTotal(2) = "Diversos"
            strCodsNomeTotal(3) = "Indenização Indicadores"
            strCodsNomeTotal(4) = "Outros"
            strCodsNomeTotal(5) = "Dev.Dup.Pgto"
            strCodsNomeTotal(6) = "Convênios"
            strCodsNomeTotal(7) = "Bonus Itaipu"
            strCodsNomeTotal(8) = "Retenções"
            strCodsNomeTotal(9) = "Livres"
            strCodsNomeTotal(10) = "Livres - Substituição Tributária"
            strCodsNomeTotal(11) = "COOPERATIVAS"

            ' astrTabelaItens is pasted into the SQL as it stands, so it may carry a table name or
            ' anything else valid after FROM.
            astrxTabela = "SELECT codigo, SUM(valor) AS valor FROM "
            astrxTabela = astrxTabela & astrTabelaItens

            dt = New DataTable
            dt.Columns.Add("CODIGO", GetType(String))
            dt.Columns.Add("DESCRICAO", GetType(String))
            dt.Columns.Add("VALOR", GetType(String))
            dt.Columns.Add("TOTAL", GetType(String))
            dt.Columns.Add("GRUPO", GetType(String))

            For intI = 1 To UBound(strCodsIgnorados)
                adblTotal = 0
                If aintTpRel = 0 Then
                    ' When aintTipo is below 3, the sums are limited to that tipo. A value of 3 or
                    ' more sums across every tipo.
                    EntidadeTempRecbtos.TABLE = astrxTabela & strCodsIgnorados(intI) & IIf(aintTipo < 3, " AND `tipo` = " & aintTipo & " ", "") & " GROUP BY `codigo` ASC "
                ElseIf aintTpRel = 1 Then
                    ' Only the start date is applied, as an exact match on datapag. Grouping by
                    ' datapag and then codigo still yields one row per code, because a single date
                    ' is selected.
                    EntidadeTempRecbtos.TABLE = astrxTabela & strCodsIgnorados(intI) & " AND `datapag` = '" & Format(adteFxIni, "yyyy-MM-dd") & "'" & IIf(aintTipo < 3, " AND `tipo` = " & aintTipo & " ", "") & " GROUP BY `datapag` ASC, `codigo` ASC "

                End If

                ' The SQL text is passed through the entity's TABLE property, and the repository
                ' returns the result as a DataTable.
                dtTempRecbtos = RepositorioTempRecbtos.Execute_2(EntidadeTempRecbtos)

                ' A result with columns but no rows still adds a "Total" row with a zero value for
                ' this group.
                If dtTempRecbtos.Columns.Count > 0 Then
                    eDescri = "Detalhamento dos " & strCodsNomeTotal(intI)
                    'GRAVA SUB-TOTAL
                    For Each itensT As DataRow In dtTempRecbtos.Rows
                        astrCodigo = IIf(IsDBNull(itensT("codigo")), "", itensT("codigo"))
                        astrDescricao = Replace(Replace(codTodescri(astrCodigo), "DESCONTO", "DESC."), "CONFORME", "CONF.")
                        ' Left returns a string that is compared to the number 9040. Under Option
                        ' Strict Off this is a numeric comparison. The last digit of the code then
                        ' picks a supply-type suffix: 1, 2, 3 or 4, while any other digit adds
                        ' nothing.
                        If Left(astrCodigo, 4) = 9040 Then
                            astrDescricao = astrDescricao & IIf(Right(astrCodigo, 1) = 1, " (B - Monofásico)", IIf(Right(astrCodigo, 1) = 2, " (B - Bifásico)", IIf(Right(astrCodigo, 1) = 3, " (B - Trifásico)", IIf(Right(astrCodigo, 1) = 4, " (A)", ""))))
                        End If
                        adblValor = IIf(IsDBNull(itensT("valor")), 0, itensT("valor"))

                        ' Together with the next test, this forces every 9070 or 9090 amount to be
                        ' zero or negative. For example, -50 becomes 50 and then -50 again, while
                        ' 30 becomes -30. Amounts for other codes keep their sign.
                        If adblValor < 0 And (Left(astrCodigo, 4) = "9070" Or Left(astrCodigo, 4) = "9090") Then
                            adblValor = adblValor * (-1)
                        End If
                        If Mid(astrCodigo, 1, 4) = "9070" Or Mid(astrCodigo, 1, 4) = "9090" Then
                            adblValor = adblValor * (-1)
                        End If


                        ' VALOR holds the formatted amount, while TOTAL holds the unformatted
                        ' running sum converted to a string. For amounts 10 and -5, the TOTAL
                        ' cells read 10 and 5, and the group's total row shows 5.00 under VALOR
                        ' with an empty TOTAL.
                        dt.Rows.Add(New Object() {astrCodigo, astrDescricao, Format(adblValor, "#,##0.00"), adblTotal + adblValor, eDescri})
                        adblTotal = adblTotal + adblValor
                    Next
                    'GRAVA TOTAL
                    'Imprimir Total dos arquivos
                    dt.Rows.Add(New Object() {"", "Total", Format(adblTotal, "#,##0.00"), "", eDescri})

                End If
            Next


            ' Groups whose result has no columns add nothing to the table, and the groups keep
            ' their array order.
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the bank name, with "(Débito)" appended when the bank's TPMOVTO is "D". It returns
    ''' an empty string when no bank matches.
    ''' </summary>
    Public Function BuscaNMBanco(ByVal astrBanco As String, Optional ByVal sTipo As String = "") As String

        Dim adblBAN_ID As Integer

        Dim sNMBCO As String
        Dim sTPMOVTO As String
        Dim sNMBCO_DEB As String
        Dim obj As Object

        Dim EntidadeBanco As New dalmera.ENTIDADE.entidadeBanco
        Dim RepositorioBanco As New dalmera.BLL.Repositorio.repositorioBanco

        Try

            ' A non-numeric bank text is looked up as ID 0 rather than raising a conversion error.
            adblBAN_ID = IIf(IsNumeric(astrBanco) = True, astrBanco, 0)

            EntidadeBanco.BAN_ID = adblBAN_ID

            ' The result is used late-bound, through Count and For Each over entidadeBanco items.
            obj = RepositorioBanco.Select_2(EntidadeBanco)
            If obj.Count > 0 Then
                For Each ocorrencia As dalmera.ENTIDADE.entidadeBanco In obj
                    sNMBCO = IIf(IsDBNull(ocorrencia.NMBCO), "", ocorrencia.NMBCO)
                    ' Only sTipo "S" passes the name through PreparaCampo. Any other value leaves
                    ' the name unchanged.
                    If sTipo = "S" Then
                        sNMBCO = PreparaCampo(sNMBCO, 1, NORMAL_PRIORITY_CLASS, "")
                    End If
                    ' A null TPMOVTO is treated as "N", so no suffix is added. Each match
                    ' overwrites the previous result, so the last bank returned wins.
                    sTPMOVTO = IIf(IsDBNull(ocorrencia.TPMOVTO), "N", ocorrencia.TPMOVTO)
                    sNMBCO_DEB = sNMBCO & IIf(sTPMOVTO = "D", "(Débito)", "")
                Next
            Else
                ' An empty string is returned when the lookup finds no bank.
                sNMBCO_DEB = ""
            End If


            Return sNMBCO_DEB

        Catch ex As Exception
            Throw
        End Try


    End Function

End Module
