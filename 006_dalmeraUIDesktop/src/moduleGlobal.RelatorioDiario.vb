' Builds the detail tables of a report and supplies code lists and column names for accounting
' columns. It also has a routine that applies numbered SQL blocks from a text file to the
' database. The two table builders run one grouped query per code group against a table the caller
' names, through repositorioTempRecbtos.Execute_2. They turn the rows into a six-column string
' table, and the first one also adds per-bank Total rows and changes some signs.
' fRetornaCodigoContabilidade and fRetornaCodigoNome share one Tipo mapping, so each code list has
' a matching label. AtualizaBancoDeDados_View keeps the last applied block number in the config
' key sistema.versaoBancoDados.View and runs only blocks numbered above it.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography.X509Certificates
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Reflection
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Util
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module moduleGlobal


#Region "funções realtorio diario"

    ''' <summary>
    ''' This builds one report table with groups 1 to 11, each with a title, detail rows and
    ''' per-bank Total rows. aintTpRel 0 is monthly by code, 1 is a single day given by adteFxIni,
    ''' and 2 is monthly grouped by date and bank. If any step throws, the error is shown
    ''' and the function returns Nothing.
    ''' </summary>
    Public Function ImprimeDetalhamentosPaisagem_Diario(ByVal astrTabelaItens As String, ByVal aintTpRel As Int16, Optional ByVal aintTipo As Int16 = 0, Optional ByVal adteFxIni As Date = Nothing, Optional ByVal adteFxFim As Date = Nothing) As DataTable
        Try
            Dim lstrTitulo As String
            Dim lintCont As Integer
            Dim lstrGrupo(11) As String
            Dim lstrDescGrupo(11) As String
            Dim lstrCodido As String
            Dim lstrDescricao As String
            Dim ldblValor As Double
            Dim ldblTotalGeral As Double
            Dim lstrIdBanco As String
            Dim ldblTotal As Double
            Dim lstrSql As String

            Dim dt2 As DataTable = New DataTable

            Dim loTmpRecbto As entidadeTempRecbtos = New entidadeTempRecbtos
            Dim loRepoTmpRecbto As repositorioTempRecbtos = New repositorioTempRecbtos

            ' Each group is a WHERE clause on the code column, and index 0 of both arrays stays
            ' unset because the loop starts at 1. Group 3 takes every 9070 code not named in
            ' groups 1, 2, 4, 5, 7 or 8, and group 2 leaves out the two 9080 codes of group 4.
            ' These NOT IN lists must name every such code, or that code would be counted in two
            ' groups.
            lstrGrupo(1) = " WHERE (MID(codigo,1,4) IN('9040','9050') OR codigo IN('9070000051'))"
            lstrGrupo(2) = " WHERE ((MID(codigo, 1, 4)='9080' AND codigo NOT IN('9080000092','9080000098')) OR codigo IN('9070000061','9070000066','9070000067')) "
            lstrGrupo(3) = " WHERE MID(codigo,1,4)='9070' AND codigo NOT IN('9070000004','9070000051','9070000082','9070000087','9070000088','9070000090','9070000091','9070000092','9070000093','9070000079','9070000061','9070000066','9070000067') "
            lstrGrupo(4) = " WHERE codigo IN('0302020032','9080000098','9070000087','9070000091', '9080000092','9070000004','9070000090','9070000092','9070000093') "
            lstrGrupo(5) = " WHERE codigo = '9070000082' "
            lstrGrupo(6) = " WHERE MID(codigo,1,4)='9030' "
            lstrGrupo(7) = " WHERE codigo = '9070000079' "
            lstrGrupo(8) = " WHERE (codigo='9070000088' OR MID(codigo,1,4)='9090') "
            lstrGrupo(9) = " WHERE codigo IN('0302020051','0302020052','0302020053','0302020054','0302020055','0302020056','0302020057','0302020058') "
            lstrGrupo(10) = " WHERE codigo IN('0602020001','0602020002','0602020003','0604020001','0604020002','0604020003') "
            lstrGrupo(11) = " WHERE codigo IN('0302020008','0302020015','0302020011','0302020010','0302020023','0302020072','0302020031','0302020029','0302020030','0302020021','0302020022','0302020013','0302020014') "

            ' Titles pair with lstrGrupo by index and become the GRUPO value of every row. For
            ' example, group 6 rows carry "Detalhamento dos Convênios".
            lstrDescGrupo(1) = "Taxados"
            lstrDescGrupo(2) = "Diversos"
            lstrDescGrupo(3) = "Indenização Indicadores"
            lstrDescGrupo(4) = "Outros"
            lstrDescGrupo(5) = "Dev.Dup.Pgto"
            lstrDescGrupo(6) = "Convênios"
            lstrDescGrupo(7) = "Bonus Itaipu"
            lstrDescGrupo(8) = "Retenções"
            lstrDescGrupo(9) = "Livres"
            lstrDescGrupo(10) = "Livres - Substituição Tributária"
            lstrDescGrupo(11) = "COOPERATIVAS"

            ' Every query sums valor per grouping. The GROUP BY added below decides whether rows
            ' are split by date and bank or only by code.
            lstrSql = "SELECT codigo, SUM(valor) AS valor, ID_BANCO FROM " + astrTabelaItens

            Dim dt As DataTable = New DataTable

            ' All six columns are strings. The Double passed for TOTAL in each detail row is
            ' stored in its string form, while VALOR gets the formatted text.
            dt.Columns.Add("CODIGO", GetType(String))
            dt.Columns.Add("DESCRICAO", GetType(String))
            dt.Columns.Add("VALOR", GetType(String))
            dt.Columns.Add("TOTAL", GetType(String))
            dt.Columns.Add("GRUPO", GetType(String))
            dt.Columns.Add("ID_BANCO", GetType(String))

            ' One query runs per group. ldblTotalGeral restarts here, so the TOTAL column is a
            ' running sum within one group only.
            For lintCont = 1 To UBound(lstrGrupo)
                ldblTotalGeral = 0

                ' An aintTipo below 3 adds a tipo filter, and 3 or more leaves tipo unfiltered.
                ' Mode 0 groups by code alone, so each code gets one row for the whole table.
                If aintTpRel = 0 Then	'Mensal
                    loTmpRecbto.TABLE = lstrSql + lstrGrupo(lintCont) & IIf(aintTipo < 3, " AND `tipo` = " & aintTipo & " ", "") & " GROUP BY `codigo` ASC "

                ElseIf aintTpRel = 1 Then 'Diário
                    ' Mode 1 keeps only rows whose datapag equals adteFxIni, written as yyyy-MM-dd
                    ' inside a quoted literal. It orders by bank so that rows of one bank come
                    ' together, which the bank-change subtotal below relies on.
                    loTmpRecbto.TABLE = lstrSql + lstrGrupo(lintCont) &
                    " AND `datapag` = '" & VB6.Format(adteFxIni, "yyyy-MM-dd") & "'" &
                    IIf(aintTipo < 3, " AND `tipo` = " & aintTipo & " ", "") & " GROUP BY `datapag` ASC, `codigo` ASC, " &
                    "id_banco ASC Order by Id_banco asc"
                ElseIf aintTpRel = 2 Then 'Mensal exceto classe de tensão
                    ' Mode 2 has no date filter but also groups by datapag, so one code can appear
                    ' once per payment date and bank. For any aintTpRel other than 0, 1 or 2, no
                    ' branch sets TABLE, and the query run is whatever TABLE already held.
                    loTmpRecbto.TABLE = lstrSql + lstrGrupo(lintCont) &
                    IIf(aintTipo < 3, " AND `tipo` = " & aintTipo & " ", "") & " GROUP BY `datapag` ASC, `codigo` ASC, " &
                    "id_banco ASC Order by Id_banco asc"
                End If

                ' The result is tested by its column count, not its row count.
                dt2 = loRepoTmpRecbto.Execute_2(loTmpRecbto)

                ' When the result has columns but no rows, the loop is skipped and the group still
                ' gets one Total row of zero with ID_BANCO "0".
                If dt2.Columns.Count > 0 Then
                    '__________________________
                    'variavel para auxiliar o total, comparando com o ID_Banco, para não separar o total em posições diferentes.
                    Dim lstrIdBancoAuxTotal = "0"
                    '___________________________

                    lstrIdBanco = "0"
                    lstrTitulo = "Detalhamento dos " + lstrDescGrupo(lintCont)

                    For Each dr2 As DataRow In dt2.Rows

                        ' A null bank, code or value is read as an empty string, an empty string
                        ' and 0. Rows with no bank therefore form their own subtotal run.
                        lstrIdBanco = IIf(IsDBNull(dr2("ID_BANCO")), "", dr2("ID_BANCO"))
                        lstrCodido = IIf(IsDBNull(dr2("codigo")), "", dr2("codigo"))
                        ' The text from codTodescri is shortened by replacing DESCONTO with DESC.
                        ' and CONFORME with CONF.
                        lstrDescricao = Replace(Replace(ModuloGlobal.codTodescri(lstrCodido), "DESCONTO", "DESC."), "CONFORME", "CONF.")
                        ldblValor = IIf(IsDBNull(dr2("valor")), 0, dr2("valor"))

                        ' Total
                        If lstrIdBancoAuxTotal <> "0" And lstrIdBanco <> lstrIdBancoAuxTotal Then
                            ' A change of bank closes the previous bank's subtotal before the new
                            ' row is added. The helper starts at "0", so the first row of a group
                            ' never emits a Total. Example: banks 1, 1, 2 with values 10, 20, 5
                            ' give a Total of 30 for bank 1 before the bank 2 row, then a closing
                            ' Total of 5 for bank 2.
                            dt.Rows.Add("", "Total", VB6.Format(ldblTotal, "#,##0.00"), "", lstrTitulo, lstrIdBancoAuxTotal)
                            ldblTotal = 0
                        End If
                        '-----------------------------------------------------------------------
                        ' Descricoes Especiais
                        If Left(lstrCodido, 4) = 9040 Then    'Dev.Duplicada
                            ' Codes starting with 9040 get a suffix chosen by their last digit, 1
                            ' to 4 as written here; any other last digit adds nothing. Left and
                            ' Right return strings that are compared with numbers, so VB converts
                            ' them before each test.
                            lstrDescricao = lstrDescricao & IIf(Right(lstrCodido, 1) = 1, " (B - Monofásico)", IIf(Right(lstrCodido, 1) = 2, " (B - Bifásico)", IIf(Right(lstrCodido, 1) = 3, " (B - Trifásico)", IIf(Right(lstrCodido, 1) = 4, " (A)", ""))))
                        End If

                        ' Devolucao
                        If ldblValor < 0 And (Left(lstrCodido, 4) = "9070" Or Left(lstrCodido, 4) = "9090") Then
                            ' Together with the unconditional flip below, this turns every 9070 or
                            ' 9090 value into minus its absolute value. For example, -50 becomes
                            ' 50 and then -50, and 30 becomes -30. Other codes keep their sign.
                            ldblValor = ldblValor * -1
                        End If

                        If Mid(lstrCodido, 1, 4) = "9070" Or Mid(lstrCodido, 1, 4) = "9090" Then
                            ldblValor = ldblValor * -1
                        End If
                        ' The per-bank subtotal is added after the 9070/9090 sign change above,
                        ' so the Total rows carry the sign shown in the detail rows.
                        ldblTotal = ldblTotal + ldblValor
                        ' TOTAL is the group's running total plus this row, and it carries on
                        ' across bank changes. Values 10, 20, 5 in one group give TOTAL 10, 30,
                        ' 35.
                        dt.Rows.Add(lstrCodido, lstrDescricao, VB6.Format(ldblValor, "#,##0.00"), ldblTotalGeral + ldblValor, lstrTitulo, lstrIdBanco)
                        ldblTotalGeral = ldblTotalGeral + ldblValor
                        ' The next row compares its bank with this one to detect a change. The Dim
                        ' inside the group block sets this back to "0" for each group.
                        lstrIdBancoAuxTotal = lstrIdBanco
                    Next
                    ' This closing Total uses the last bank read. ldblTotal is reset here, so
                    ' the next group's first subtotal starts from zero.
                    dt.Rows.Add("", "Total", VB6.Format(ldblTotal, "#,##0.00"), "", lstrTitulo, lstrIdBanco)
                    ldblTotal = 0
                End If

            Next
            ' Rows of all groups sit in one table, in group order 1 to 11, and are told apart by
            ' GRUPO.
            Return dt
        Catch ex As Exception
            ' Any failure, including a failed query, abandons the whole table. The message names
            ' this routine, and no partial table is returned.
            MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: ImprimeDetalhamentosPaisagem_Diario", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Function

    ''' <summary>
    ''' Runs the same eleven group clauses and fills the same six columns as
    ''' ImprimeDetalhamentosPaisagem_Diario, but with other titles and only modes 0 and 1. It adds
    ''' no Total rows, no 9040 suffixes and no sign changes. A group whose query returns no rows
    ''' adds nothing at all.
    ''' </summary>
    Public Function ImprimeDetalhamentosPaisagem_DiarioContabilidade(ByVal astrTabelaItens As String, ByVal aintTpRel As Int16, Optional ByVal aintTipo As Int16 = 0, Optional ByVal adteFxIni As Date = Nothing, Optional ByVal adteFxFim As Date = Nothing) As DataTable
        Try
            Dim lstrTitulo As String
            Dim lintCont As Integer
            Dim lstrGrupo(11) As String
            Dim lstrDescGrupo(11) As String
            Dim lstrCodido As String
            Dim lstrDescricao As String
            Dim ldblValor As Double
            Dim ldblTotalGeral As Double
            Dim lstrIdBanco As String
            Dim ldblTotal As Double
            Dim lstrSql As String

            Dim dt2 As DataTable = New DataTable

            Dim loTmpRecbto As entidadeTempRecbtos = New entidadeTempRecbtos
            Dim loRepoTmpRecbto As repositorioTempRecbtos = New repositorioTempRecbtos

            ' These clauses repeat those of ImprimeDetalhamentosPaisagem_Diario code for code, but
            ' the two lists are kept separately.
            lstrGrupo(1) = " WHERE (MID(codigo,1,4) IN('9040','9050') OR codigo IN('9070000051'))"
            lstrGrupo(2) = " WHERE ((MID(codigo, 1, 4)='9080' AND codigo NOT IN('9080000092','9080000098')) OR codigo IN('9070000061','9070000066','9070000067')) "
            lstrGrupo(3) = " WHERE MID(codigo,1,4)='9070' AND codigo NOT IN('9070000004','9070000051','9070000082','9070000087','9070000088','9070000090','9070000091','9070000092','9070000093','9070000079','9070000061','9070000066','9070000067') "
            lstrGrupo(4) = " WHERE codigo IN('0302020032','9080000098','9070000087','9070000091', '9080000092','9070000004','9070000090','9070000092','9070000093') "
            lstrGrupo(5) = " WHERE codigo = '9070000082' "
            lstrGrupo(6) = " WHERE MID(codigo,1,4)='9030' "
            lstrGrupo(7) = " WHERE codigo = '9070000079' "
            lstrGrupo(8) = " WHERE (codigo='9070000088' OR MID(codigo,1,4)='9090') "
            lstrGrupo(9) = " WHERE codigo IN('0302020051','0302020052','0302020053','0302020054','0302020055','0302020056','0302020057','0302020058') "
            lstrGrupo(10) = " WHERE codigo IN('0602020001','0602020002','0602020003','0604020001','0604020002','0604020003') "
            lstrGrupo(11) = " WHERE codigo IN('0302020008','0302020015','0302020011','0302020010','0302020023','0302020072','0302020031','0302020029','0302020030','0302020021','0302020022','0302020013','0302020014') "

            ' Titles pair with the same clauses by index. Group 1 rows are therefore titled
            ' "Detalhamento dos Total" while selecting the codes titled "Taxados" in the other
            ' builder.
            lstrDescGrupo(1) = "Total"
            lstrDescGrupo(2) = "Consumo"
            lstrDescGrupo(3) = "PIS"
            lstrDescGrupo(4) = "COFINS"
            lstrDescGrupo(5) = "Iluminação Pública"
            lstrDescGrupo(6) = "Reativo"
            lstrDescGrupo(7) = "Diversos"
            lstrDescGrupo(8) = "Arrecadação a Classificar"
            lstrDescGrupo(9) = "Livres"
            lstrDescGrupo(10) = "Livres - Substituição Tributária"
            lstrDescGrupo(11) = "COOPERATIVAS"

            lstrSql = "SELECT codigo, SUM(valor) AS valor, ID_BANCO FROM " + astrTabelaItens

            Dim dt As DataTable = New DataTable

            dt.Columns.Add("CODIGO", GetType(String))
            dt.Columns.Add("DESCRICAO", GetType(String))
            dt.Columns.Add("VALOR", GetType(String))
            dt.Columns.Add("TOTAL", GetType(String))
            dt.Columns.Add("GRUPO", GetType(String))
            dt.Columns.Add("ID_BANCO", GetType(String))

            For lintCont = 1 To UBound(lstrGrupo)
                ldblTotalGeral = 0

                ' Only modes 0 and 1 set TABLE here. Mode 2, or any other value, leaves the
                ' previous query in place.
                If aintTpRel = 0 Then	'Mensal
                    loTmpRecbto.TABLE = lstrSql + lstrGrupo(lintCont) & IIf(aintTipo < 3, " AND `tipo` = " & aintTipo & " ", "") & " GROUP BY `codigo` ASC "

                ElseIf aintTpRel = 1 Then 'Diário
                    loTmpRecbto.TABLE = lstrSql + lstrGrupo(lintCont) &
                    " AND `datapag` = '" & VB6.Format(adteFxIni, "yyyy-MM-dd") & "'" &
                    IIf(aintTipo < 3, " AND `tipo` = " & aintTipo & " ", "") & " GROUP BY `datapag` ASC, `codigo` ASC, " &
                    "id_banco ASC Order by Id_banco asc"
                End If

                dt2 = loRepoTmpRecbto.Execute_2(loTmpRecbto)

                If dt2.Columns.Count > 0 Then
                    '__________________________
                    'variavel para auxiliar o total, comparando com o ID_Banco, para não separar o total em posições diferentes.
                    Dim lstrIdBancoAuxTotal = "0"
                    '___________________________

                    lstrIdBanco = "0"
                    lstrTitulo = "Detalhamento dos " + lstrDescGrupo(lintCont)

                    For Each dr2 As DataRow In dt2.Rows

                        lstrIdBanco = IIf(IsDBNull(dr2("ID_BANCO")), "", dr2("ID_BANCO"))
                        lstrCodido = IIf(IsDBNull(dr2("codigo")), "", dr2("codigo"))
                        lstrDescricao = Replace(Replace(ModuloGlobal.codTodescri(lstrCodido), "DESCONTO", "DESC."), "CONFORME", "CONF.")
                        ldblValor = IIf(IsDBNull(dr2("valor")), 0, dr2("valor"))
                        ' ldblTotalGeral is never added to in this method, so TOTAL always equals
                        ' the row's own value. Values keep the sign they have in the table.
                        dt.Rows.Add(lstrCodido, lstrDescricao, VB6.Format(ldblValor, "#,##0.00"), ldblTotalGeral + ldblValor, lstrTitulo, lstrIdBanco)

                    Next
                End If

            Next
            Return dt
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: ImprimeDetalhamentosPaisagem_DiarioContabilidade", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Returns a quoted, comma-separated list of codes suited to an SQL IN list. A Tipo of 1 to 4
    ''' is used as given. Above 4, the index becomes Tipo minus iTotalCidades: iTotalCidades 3 with
    ''' Tipo 8 gives (3-8)*-1 = 5, the reativo list. With the default iTotalCidades of 0, a Tipo
    ''' above 4 maps to itself. Index 1 returns an empty string, and an index outside 1 to 12
    ''' matches no branch and returns Nothing.
    ''' </summary>
    Public Function fRetornaCodigoContabilidade(ByVal Tipo As Integer, Optional ByVal iTotalCidades As Integer = 0) As String
        Dim iTipo As Integer
        If Tipo > 4 Then
            iTipo = (iTotalCidades - Tipo) * -1
        Else
            iTipo = Tipo
        End If
        If iTipo = 1 Then    'total
            fRetornaCodigoContabilidade = ""
        ElseIf iTipo = 2 Then    'consumo
            fRetornaCodigoContabilidade = "'0302020009','030202009'"
        ElseIf iTipo = 3 Then    'pis
            fRetornaCodigoContabilidade = "'0302020029'"
        ElseIf iTipo = 4 Then    'cofins
            fRetornaCodigoContabilidade = "'0302020030'"
        ElseIf iTipo = 5 Then    'cap e reat
            fRetornaCodigoContabilidade = "'0302020013','0302020014','0302020027','0302020028'"
        ElseIf iTipo = 6 Then    'OUTROS
            fRetornaCodigoContabilidade = "'9080000061','9080000066','9080000067','908000','9080000061','9080000066','9080000067','9080000098','9080000092','907000','9070000062','9070000079','9070000081','9070000082','9070000087','9070000088','9070000090','9070000091','9070000092','9070000096','9070000030','9070000031','9070000032','9070000033','9070000034','9070000035','9070000036','9070000037','9080000098','9070000040'"
        ElseIf iTipo = 7 Then    'diferenca
            ' List 7 holds every code of lists 2 to 6 plus '0301000003', the code that
            ' fRetornaCodigoContabilidadeCIP returns.
            fRetornaCodigoContabilidade = "'0302020013','0302020014','0302020027','0302020028','0301000003','0302020030','0302020029','0302020009','030202009','9080000061','9080000066','9080000067','908000','9080000061','9080000066','9080000067','9080000098','9080000092','907000','9070000062','9070000079','9070000081','9070000082','9070000087','9070000088','9070000090','9070000091','9070000092','9070000096','9070000030','9070000031','9070000032','9070000033','9070000034','9070000035','9070000036','9070000037','9080000098','9070000040'"
        ElseIf iTipo = 8 Then    'PIS
            fRetornaCodigoContabilidade = "'9090000001','9090000008'"
        ElseIf iTipo = 9 Then    'COFINS
            fRetornaCodigoContabilidade = "'9090000002','9090000007'"
        ElseIf iTipo = 10 Then    'CSLL
            fRetornaCodigoContabilidade = "'9090000003','9090000006'"
        ElseIf iTipo = 11 Then    'IRPJ
            fRetornaCodigoContabilidade = "'9090000004','9090000005'"
        ElseIf iTipo = 12 Then    'TODOS OS RETIDOS
            ' List 12 is lists 8 to 11 joined in that order.
            fRetornaCodigoContabilidade = "'9090000001','9090000008','9090000002','9090000007','9090000003','9090000006','9090000004','9090000005'"
        End If
    End Function

    '--- Função que retorna a o nome da coluna ---
    Public Function fRetornaCodigoNome(ByVal Tipo As Integer, Optional ByVal iTotalCidades As Integer = 0) As String
        ' Uses the same Tipo-to-index mapping as fRetornaCodigoContabilidade, so the same
        ' arguments give a code list and its matching column title. An index outside 1 to 12
        ' returns Nothing.
        Dim iTipo As Integer
        If Tipo > 4 Then
            iTipo = (iTotalCidades - Tipo) * -1
        Else
            iTipo = Tipo
        End If
        If iTipo = 1 Then    'total
            fRetornaCodigoNome = "Total"
        ElseIf iTipo = 2 Then    'consumo
            fRetornaCodigoNome = "Consumo"
        ElseIf iTipo = 3 Then    'pis
            fRetornaCodigoNome = "Pis"
        ElseIf iTipo = 4 Then    'cofins
            fRetornaCodigoNome = "Cofins"
        ElseIf iTipo = 5 Then    'cap e reat
            fRetornaCodigoNome = "Reativo"
        ElseIf iTipo = 6 Then    'OUTROS
            fRetornaCodigoNome = "Outros Serviços"
        ElseIf iTipo = 7 Then    'diferenca
            fRetornaCodigoNome = "Diferença"
        ElseIf iTipo = 8 Then    'PIS
            fRetornaCodigoNome = "PIS RETIDO NA NF DE ENERGIA"
        ElseIf iTipo = 9 Then    'COFINS
            fRetornaCodigoNome = "COFINS RETIDO NA NF DE ENERGIA"
        ElseIf iTipo = 10 Then    'CSLL
            fRetornaCodigoNome = "CSLL RETIDO NA NF DE ENERGIA"
        ElseIf iTipo = 11 Then    'IRPJ
            fRetornaCodigoNome = "IRPJ RETIDO NA NF DE ENERGIA"
        ElseIf iTipo = 12 Then    'TODOS OS RETIDOS
            fRetornaCodigoNome = "PIS COFINS IRPJ E CSLL RETIDOS NA NF DE ENERGIA"
        End If
    End Function

    Public Function fRetornaCodigoContabilidadeCIP(ByVal Tipo As Integer) As String
        ' Only Tipo 1 has a code list; any other Tipo returns Nothing.
        If Tipo = 1 Then    'total
            fRetornaCodigoContabilidadeCIP = "'0301000003'"
        End If
    End Function

    Public Function fRetornaCodigoNomeCIP(ByVal sZONA As String) As String
        ' The title is "Cosip " followed by sZONA as passed.
        fRetornaCodigoNomeCIP = "Cosip " + sZONA
    End Function

#Region "atualizar banco de dados"
    ''' <summary>
    ''' Applies numbered blocks from db_update_view.txt in the application folder. A block starts at
    ''' a line beginning "--- BEG #", whose characters 11 to 14 hold its number, so "--- BEG # 0007"
    ''' gives 7. It ends at a line starting "--- END". Only blocks numbered above the stored value
    ''' run, and nothing happens if the file is missing.
    ''' </summary>
    Public Sub AtualizaBancoDeDados_View()
        ' FreeFile gives an unused legacy file number, and the Finally below closes it whatever
        ' happens while reading.
        Dim leitor As Integer = FreeFile()
        Dim diretorio As String = My.Application.Info.DirectoryPath & "\db_update_view.txt"
        Dim linha As String = ""
        Dim bEncontreAtualizacoes As Boolean = False
        Dim sQueryAtual As String = ""
        ' The stored value is the last block number applied. An empty value is treated as 0 and
        ' written back, so later runs find it.
        Dim iUltimaAtualizacao As String = GetConfig("sistema.versaoBancoDados.View", "", Nothing, "")
        Dim iNumeroAtualizacao As Integer
        Dim entidade As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados
        Dim repositorio As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados
        Try
            If iUltimaAtualizacao = "" Then
                iUltimaAtualizacao = "0"
                SetConfig("sistema.versaoBancoDados.View", "Número Inteiro", 0, 0, "Última atualização do banco de dados", 0)
            End If
            If Dir(diretorio) <> "" Then
                FileOpen(leitor, diretorio, OpenMode.Input)
                Try
                Do While Not EOF(leitor)
                    linha = LineInput(leitor)
                    ' Lines are trimmed, so markers may be indented. Blank lines are skipped and
                    ' add nothing to the buffer.
                    linha = Trim(linha)
                    If Len(linha) > 0 Then
                        If Left(linha, 9) = "--- BEG #" Then
                            ' Convert.ToInt32 throws on a non-numeric number field, which ends the
                            ' whole run through the outer handler. A new BEG line does not clear
                            ' sQueryAtual, so text left from a block with no END is carried into
                            ' the next block.
                            iNumeroAtualizacao = Convert.ToInt32(Mid(linha, 11, 4))
                        Else
                            ' iUltimaAtualizacao is a string compared with an integer, so VB
                            ' converts it to a number. It is raised after each END, so blocks must
                            ' appear in rising order: a block numbered at or below one already
                            ' applied in this run is skipped. Text before the first BEG is also
                            ' skipped, because the number there is still 0.
                            If iNumeroAtualizacao > iUltimaAtualizacao Then
                                If Left(linha, 7) = "--- END" Then
                                    '--- Executar o que está dentro da sQueryAtual ---

                                    If Trim(sQueryAtual) <> "" Then
                                        Try
                                            ' Each placeholder that is present is replaced by the
                                            ' value GetConfig returns for the matching
                                            ' integracao.bd key.
                                            If sQueryAtual.Contains("{arquivamento_eletronico}") Then
                                                sQueryAtual = Replace(sQueryAtual, "{arquivamento_eletronico}", GetConfig("integracao.bd.arquivamento_eletronico", Nothing, Nothing, ""))
                                            End If
                                            If sQueryAtual.Contains("{fatwin}") Then
                                                sQueryAtual = Replace(sQueryAtual, "{fatwin}", GetConfig("integracao.bd.fatwin", Nothing, Nothing, ""))
                                            End If

                                            If sQueryAtual.Contains("{medicao}") Then
                                                sQueryAtual = Replace(sQueryAtual, "{medicao}", GetConfig("integracao.bd.medicao", Nothing, Nothing, ""))
                                            End If


                                            entidade.QUERY_NAME = sQueryAtual
                                            ' The block's text goes to the repository as one
                                            ' string in QUERY_NAME. The Catch only rethrows, so a
                                            ' failure leaves the read loop, closes the file in
                                            ' Finally and reaches the message box below.
                                            repositorio.Execute(entidade)

                                        Catch ex As Exception
                                            Throw
                                        End Try
                                    End If
                                    ' A failed statement stops the run before the number is
                                    ' stored. The number is stored at END even when the block's
                                    ' text was all sent by "/".
                                    iUltimaAtualizacao = iNumeroAtualizacao
                                    SetConfig("sistema.versaoBancoDados.View", "Número Inteiro", iNumeroAtualizacao, "", "", 0)
                                    '--- FIM Executar o que está dentro da sQueryAtual ---
                                    bEncontreAtualizacoes = False
                                    ' Clearing the buffer keeps this block's text out of the next
                                    ' block.
                                    sQueryAtual = ""
                                Else
                                    ' A "/" line sends the statements collected so far as one
                                    ' batch. This batch replaces {arquivamento_eletronico},
                                    ' {fatwin} and {medicao}, as the END batch does.
                                    If linha = "/" And Trim(sQueryAtual) <> "" Then
                                        '--- Executar o que está dentro da sQueryAtual ---
                                        Try
                                            If sQueryAtual.Contains("{arquivamento_eletronico}") Then
                                                sQueryAtual = Replace(sQueryAtual, "{arquivamento_eletronico}", GetConfig("integracao.bd.arquivamento_eletronico", Nothing, Nothing, ""))
                                            End If
                                            If sQueryAtual.Contains("{medicao}") Then
                                                sQueryAtual = Replace(sQueryAtual, "{medicao}", GetConfig("integracao.bd.medicao", Nothing, Nothing, ""))
                                            End If
                                            If sQueryAtual.Contains("{fatwin}") Then
                                                sQueryAtual = Replace(sQueryAtual, "{fatwin}", GetConfig("integracao.bd.fatwin", Nothing, Nothing, ""))
                                            End If
                                            entidade.QUERY_NAME = sQueryAtual
                                            repositorio.Execute(entidade)

                                        Catch ex As Exception
                                            Throw
                                        End Try
                                        ' After a "/" batch the buffer starts empty, so a
                                        ' following END runs only the text after the last "/".
                                        sQueryAtual = ""
                                        '--- FIM Executar o que está dentro da sQueryAtual ---
                                    Else
                                        ' Lines are joined with one space, so a statement may span
                                        ' several lines. Nothing is sent until a "/" or END line.
                                        sQueryAtual = sQueryAtual & linha & " "
                                    End If
                                End If
                            End If
                        End If
                    End If
                Loop
                Finally
                FileClose(leitor)
                End Try
            End If
        Catch ex As Exception
            ' Err.Description is filled by VB from the exception caught here. Blocks after the
            ' failing one stay unapplied until the next call.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaBancoDeDados_View", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        End Try
    End Sub
#End Region
End Module
