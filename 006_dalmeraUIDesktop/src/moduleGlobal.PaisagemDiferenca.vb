' Builds the data for a difference report and cleans up strings. One function runs one grouped
' query per item category and turns the sums into a string-typed DataTable of detail lines,
' running totals and a total line per group. Another function assembles the aggregate SELECT over
' a named table and returns text that ends at FROM, so any filter or grouping has to be appended
' to it. The two report functions share no state, and each returns Nothing if an exception is
' raised, because their Catch blocks are empty. Three helpers delete or blank out a fixed set of
' punctuation characters.
Imports System.Windows.Forms
Imports System.Net.Mail
Imports MailKit
Imports MimeKit
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports GemBox.Spreadsheet
Imports Newtonsoft.Json

Imports dalmera.ENTIDADE
Imports dalmera.BLL

Partial Public Module moduleGlobal


    ''' <summary>
    ''' Runs 11 queries through repositorioTempRecbtos.Execute_2, each summing valor per codigo for
    ''' one category. aintTpRel 0 covers all dates, and 1 restricts the query to the single day
    ''' adteFxIni. An aintTipo below 3 adds a tipo filter, while 3 or more includes every tipo.
    ''' </summary>
    Public Function ImprimeDetalhamentosPaisagemDiferenca(ByVal astrTabelaItens As String,
                                                 ByVal aintTpRel As Int16,
                                                 Optional ByVal aintTipo As Int16 = 0,
                                                 Optional ByVal adteFxIni As Date = #12:00:00 AM#,
                                                 Optional ByVal adteFxFim As Date = #12:00:00 AM#) As DataTable

        Try
            Dim lstrTitulo As String
            Dim lintLinha As Integer
            ' Both arrays span 0..11 and index 0 is never set; the loop runs 1 to UBound, which is
            ' 11, pairing each WHERE clause with the title at the same index.
            Dim mstrCodigos(11) As String
            Dim mstrTitulos(11) As String
            Dim mstrCodigo As String
            Dim mstrDescri As String
            Dim mdTotalVl As Double
            Dim mdTotalUn As Double
            Dim mdValor As Double
            Dim mstrSql As String
            Dim dbTemp As New DataTable
            Dim tabela As DataTable
            Dim tabela_itens As New ENTIDADE.entidadeTempRecbtos
            Dim repositorio_itens As New BLL.Repositorio.repositorioTempRecbtos

            mstrCodigos(1) = " WHERE (MID(codigo,1,4) IN('9040','9050') OR codigo IN('9070000051'))"
            ' The NOT IN lists here and in the next clause leave out exactly the 9080 and 9070
            ' codes that other groups list, so each of those codes is summed in one group only.
            mstrCodigos(2) = " WHERE ((MID(codigo, 1, 4)='9080' AND codigo NOT IN('9080000092','9080000098')) OR codigo IN('9070000061','9070000066','9070000067')) "
            mstrCodigos(3) = " WHERE MID(codigo,1,4)='9070' AND codigo NOT IN('9070000004','9070000051','9070000082','9070000087','9070000088','9070000090','9070000091','9070000092','9070000093','9070000079','9070000061','9070000066','9070000067') "
            mstrCodigos(4) = " WHERE codigo IN('0302020032','9080000098','9070000087','9070000091', '9080000092','9070000004','9070000090','9070000092','9070000093') "
            mstrCodigos(5) = " WHERE codigo = '9070000082' "
            mstrCodigos(6) = " WHERE MID(codigo,1,4)='9030' "
            mstrCodigos(7) = " WHERE codigo = '9070000079' "
            mstrCodigos(8) = " WHERE (codigo='9070000088' OR MID(codigo,1,4)='9090') "
            mstrCodigos(9) = " WHERE codigo IN('0302020051','0302020052','0302020053','0302020054','0302020055','0302020056','0302020057','0302020058') "
            mstrCodigos(10) = " WHERE codigo IN('0602020001','0602020002','0602020003','0604020001','0604020002','0604020003') "
            mstrCodigos(11) = " WHERE codigo IN('0302020008','0302020015','0302020011','0302020010','0302020023','0302020072','0302020031','0302020029','0302020030','0302020021','0302020022','0302020013','0302020014') "
            mstrTitulos(1) = "Taxados"
            mstrTitulos(2) = "Diversos"
            mstrTitulos(3) = "Indenização Indicadores"
            mstrTitulos(4) = "Outros"
            mstrTitulos(5) = "Dev.Dup.Pgto"
            mstrTitulos(6) = "Convênios"
            mstrTitulos(7) = "Bonus Itaipu"
            mstrTitulos(8) = "Retenções"
            mstrTitulos(9) = "Livres"
            mstrTitulos(10) = "Livres - Substituição Tributária"
            mstrTitulos(11) = "COOPERATIVAS"
            ' Each pass appends a WHERE clause, an optional tipo filter and GROUP BY. For example,
            ' group 5 with aintTpRel 0 and aintTipo 1 gives "... WHERE codigo = '9070000082'  AND
            ' `tipo` = 1  GROUP BY `codigo` ASC".
            mstrSql = "SELECT codigo, SUM(valor) AS valor FROM " & astrTabelaItens

            ' All five columns are String, so VALOR receives pre-formatted text and TOTAL receives
            ' the running sum converted to text.
            Dim tb As New DataTable
            tb.Columns.Add("CODIGO", GetType(String))
            tb.Columns.Add("DESCRICAO", GetType(String))
            tb.Columns.Add("VALOR", GetType(String))
            tb.Columns.Add("TOTAL", GetType(String))
            tb.Columns.Add("GRUPO", GetType(String))

            For lintLinha = 1 To UBound(mstrCodigos, 1)
                ' The running total restarts for every group.
                mdTotalVl = 0

                If aintTpRel = 0 Then
                    tabela_itens.TABLE = mstrSql & mstrCodigos(lintLinha) & IIf(aintTipo < 3, " AND `tipo` = " & CInt(aintTipo) & " ", "") & " GROUP BY `codigo` ASC "
                ElseIf aintTpRel = 1 Then
                    ' Only adteFxIni is used, formatted as yyyy-MM-dd, to match one payment day.
                    tabela_itens.TABLE = mstrSql & mstrCodigos(lintLinha) & " AND `datapag` = '" & Support.Format(adteFxIni, "yyyy-MM-dd") & "'" & IIf(aintTipo < 3, " AND `tipo` = " & CInt(aintTipo) & " ", "") & " GROUP BY `datapag` ASC, `codigo` ASC "
                End If

                Dim dt_itens As DataTable = repositorio_itens.Execute_2(tabela_itens)
                ' A result with columns but no rows still gets a Total line of 0.00 under its
                ' group title.
                If dt_itens.Columns.Count > 0 Then
                    lstrTitulo = "Detalhamento dos " & mstrTitulos(lintLinha)
                    For Each linha As DataRow In dt_itens.Rows
                        mstrCodigo = IIf(IsDBNull(linha("codigo")), "", linha("codigo"))
                        mstrDescri = Replace(Replace(ModuloGlobal.codTodescri(mstrCodigo), "DESCONTO", "DESC."), "CONFORME", "CONF.")
                        If Not Left(mstrCodigo, 4) = 9040 Then
                        Else
                            ' For 9040 codes the last digit picks a suffix: 1 Monofásico, 2
                            ' Bifásico, 3 Trifásico, 4 (A); any other digit adds nothing.
                            mstrDescri &= IIf(Right(mstrCodigo, 1) = 1, " (B - Monofásico)", IIf(Right(mstrCodigo, 1) = 2, " (B - Bifásico)", IIf(Right(mstrCodigo, 1) = 3, " (B - Trifásico)", IIf(Right(mstrCodigo, 1) = 4, " (A)", ""))))
                        End If
                        mdValor = IIf(IsDBNull(linha("valor")), 0, linha("valor"))
                        ' Together with the next line, this makes every 9070 or 9090 value
                        ' non-positive: -5 is flipped to 5 and back to -5, while 5 becomes -5.
                        If (mdValor < 0) And (Left(mstrCodigo, 4) = "9070" Or Left(mstrCodigo, 4) = "9090") Then mdValor = mdValor * (-1)
                        If (Mid(mstrCodigo, 1, 4) = "9070" Or Mid(mstrCodigo, 1, 4) = "9090") Then mdValor = mdValor * (-1)

                        ' TOTAL includes the current row, so values 10 and 5 give 10 and then 15.
                        tb.Rows.Add(mstrCodigo, _
                                    mstrDescri, _
                                    Support.Format(mdValor, "#,##0.00"), _
                                    mdTotalVl + mdValor, _
                                    lstrTitulo)

                        mdTotalVl = mdTotalVl + mdValor
                    Next
                    ' The footer line leaves the code and TOTAL blank and puts the formatted group
                    ' sum in VALOR.
                    tb.Rows.Add("", _
                                 "Total", _
                                 Support.Format(mdTotalVl, "#,##0.00"), _
                                 "", _
                                 lstrTitulo)

                End If
            Next
            tabela = tb

            Return tabela

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Ignores the incoming astrSql and builds a fresh column list of counts and sums. aintTipoRel
    ''' 5 prepends bank and class columns, and 1 prepends DATAPAG. The text stops at FROM
    ''' astrTabela, with no WHERE or GROUP BY.
    ''' </summary>
    Function RelatorioPaisagemSelecionaDados_Diferenca(ByVal aintTipoRel As Int16,
                                                       ByVal astrSql As String,
                                                       ByVal astrTabela As String,
                                                       Optional ByVal aintSomenteMicroGeradoras As Int16 = 0) As String

        Try
            astrSql = "SELECT "

            '*********************************************************
            '** totalizar quantidade de conta por local  ****
            '*********************************************************
            If aintTipoRel = 5 Then
                ' The nested IF is tested in order, so the first match wins, and a CLASSE starting
                ' with 9 is residential whatever TA holds. The two-digit prefixes order the labels
                ' when sorted, which differs from the test order, since 11C.PRÓPRIO is tested
                ' before 09 and 10.
                astrSql &= "`DATAPAG`, `BANCO`, `NMBANCO`, "
                astrSql &= "IF(LEFT(`CLASSE`, 1) = '9', '01RESIDENCIAL', "
                ' Rows with CLASSE 0–3 whose TA starts with AL skip the industrial label and fall
                ' through to the last two tests, ending as 09CONS.P.LIV for ALS or 10CONS.LIVRE
                ' for a trimmed AL.
                astrSql &= " IF((LEFT(`CLASSE`, 1)+0) BETWEEN 0 AND 3 AND LEFT(`TA`, 2) <> 'AL', '02INDUSTRIAL', "
                astrSql &= "  IF(LEFT(`CLASSE`, 1) = '4','03COMERCIAL', "

                astrSql &= "   IF(LEFT(`CLASSE`, 1) = '5' AND LEFT(`TA`, 2) <> 'AX', '04RURAL', "
                astrSql &= "    IF(LEFT(`CLASSE`, 1) = '5' AND LEFT(`TA`, 2) = 'AX', '05RURAL SUP.', "
                astrSql &= "     IF((LEFT(`CLASSE`, 2)+0) BETWEEN 61 AND 63,'06P.PÚBLICO', "
                astrSql &= "      IF(LEFT(`CLASSE`, 2) = '64','07I.PÚBLICA', "
                astrSql &= "       IF(LEFT(`CLASSE`, 1) = '7','08S.PÚBLICO', "
                astrSql &= "        IF(LEFT(`CLASSE`, 1) = 8,'11C.PRÓPRIO',"
                astrSql &= "         IF(`TA` = 'ALS','09CONS.P.LIV', "
                astrSql &= "          IF(TRIM(`TA`) = 'AL','10CONS.LIVRE', 'INDEFINIDO'"
                astrSql &= "          )"
                astrSql &= "         )"
                astrSql &= "        )"
                astrSql &= "       )"
                astrSql &= "      )"
                astrSql &= "     )"
                astrSql &= "    )"
                astrSql &= "   )"
                astrSql &= "  )"
                astrSql &= " )"
                astrSql &= ") CLASSES, "
            End If
            '***********************************************************************************
            'Agrupar por data de pagto também para imprimir as médias parciais ao longo do mês.
            '--##############################################################################
            If aintTipoRel = 1 Then
                ' Adding DATAPAG as a column allows grouping by payment day.
                astrSql &= "       DATAPAG, "
            End If
            '--##############################################################################

            astrSql &= "       CLASSE as CLASSE, "
            astrSql &= "       COUNT(*) NCONS, "
            astrSql &= "       SUM(KWH_FAT) KWHF, "

            ' With CONSUMO 100, REVERSOIMPORTE 20 and REVERSO 50, mode 0 yields CONSUMO 120 and
            ' REVERSO 30. Any other value yields CONSUMO 100, REVERSOIMPORTE 20 and REVERSO 50.
            If aintSomenteMicroGeradoras = 0 Then
                astrSql &= "       SUM(COALESCE(CONSUMO, 0) + COALESCE(REVERSOIMPORTE, 0)) CONSUMO, "
            Else
                astrSql &= "       SUM(COALESCE(CONSUMO, 0)) CONSUMO, "
                astrSql &= "       SUM(COALESCE(REVERSOIMPORTE, 0)) REVERSOIMPORTE, "
            End If

            astrSql &= "       SUM(BANDEIRA) BANDEIRA, "
            astrSql &= "       SUM(ICMS) ICMS, "
            astrSql &= "       SUM(PIS) PIS, "
            astrSql &= "       SUM(COFINS) COFINS, "
            astrSql &= "       SUM(REATIVO) REATIVO, "

            ' IMPORTE adds REVERSOIMPORTE in both modes, and COALESCE keeps one null field from
            ' nulling the whole row's sum.
            astrSql &= "       SUM(COALESCE(CONSUMO, 0) + "
            astrSql &= "           COALESCE(BANDEIRA, 0) + "
            astrSql &= "           COALESCE(ICMS, 0) + "
            astrSql &= "           COALESCE(PIS, 0) + "
            astrSql &= "           COALESCE(COFINS, 0) + "
            astrSql &= "           COALESCE(REATIVO, 0) + "
            astrSql &= "           COALESCE(VKWH_DEV_P, 0) + "
            astrSql &= "           COALESCE(VKWH_DEV_FP, 0) + "
            astrSql &= "           COALESCE(VKWH_UTR_P, 0) + "
            astrSql &= "           COALESCE(REVERSOIMPORTE, 0) + "
            astrSql &= "           COALESCE(VKWH_UTR_FP, 0)) IMPORTE, "
            astrSql &= "       SUM(TIP) TIP, "
            astrSql &= "       SUM(DIF_ELTRBR) ELETROBRAS, "
            astrSql &= "       SUM(TAXADOS) TAXADOS, "
            astrSql &= "       SUM(DIVERSOS) DIVERSOS, "
            astrSql &= "       SUM(CONVENIOS) CONVENIOS, "
            astrSql &= "       SUM(COALESCE(ECE, 0) + COALESCE(MULTA_ECE, 0) + COALESCE(ICMS_ECE, 0)) ECE, "

            If aintSomenteMicroGeradoras = 0 Then
                astrSql &= "       SUM(COALESCE(REVERSO,0) - COALESCE(REVERSOIMPORTE,0)) REVERSO , "
            Else
                astrSql &= "       SUM(COALESCE(REVERSO,0)) REVERSO , "
            End If

            astrSql &= "       SUM(RETENCAO) RETENCAO, "
            astrSql &= "       SUM(ICMS_ST) ICMS_ST, "
            astrSql &= "       SUM(PIS_ST) PIS_ST, "
            astrSql &= "       SUM(COFINS_ST) COFINS_ST, "
            ' The last column has no trailing comma because FROM follows directly.
            astrSql &= "       SUM(TOTAL) TOTAL"

            astrSql &= "  FROM " & astrTabela

            Return astrSql
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Replaces each character of strChar in turn with Replace, using an empty string or, when
    ''' bSpace is set, a space. The brackets are literal characters rather than a pattern, so [ and
    ''' ] are removed too. For example, "A(B)'C" becomes "ABC", or "A B  C" with bSpace.
    ''' </summary>
    Function RemoverCaracter(ByVal Valor As String, Optional ByVal bSpace As Boolean = False) As String
        ' In a VB literal, "" is one double quote and \\ is two backslashes, so the backslash is
        ' simply replaced twice.
        Const strChar = "[@!#$%^ &*()/\\º""']"
        Dim byChar As Byte
        Dim strValor As String = Valor
        ' A Byte counter is enough because the character set is far shorter than 255.
        For byChar = 1 To Len(strChar)
            strValor = Replace(strValor, Mid(strChar, byChar, 1), IIf(bSpace, " ", ""))
        Next
        Return strValor
    End Function
    ''' <summary>
    ''' Uses the same loop, but this set drops both quote marks and adds comma and period, so
    ''' "1.234,56" becomes "123456".
    ''' </summary>
    Function RemoverCaracterBANCOS(ByVal Valor As String, Optional ByVal bSpace As Boolean = False) As String
        Const strChar = "[@!#$%^ &*()/\\º,.]"
        Dim byChar As Byte
        Dim strValor As String = Valor
        For byChar = 1 To Len(strChar)
            strValor = Replace(strValor, Mid(strChar, byChar, 1), IIf(bSpace, " ", ""))
        Next
        Return strValor
    End Function


    ''' <summary>
    ''' Uses the same loop; this set removes the apostrophe but keeps the double quote.
    ''' </summary>
    Function RemoverCaracterRelatorios(ByVal Valor As String, Optional ByVal bSpace As Boolean = False) As String
        Const strChar = "[@!#$%^ &*()/\\º']"
        Dim byChar As Byte
        Dim strValor As String = Valor
        For byChar = 1 To Len(strChar)
            strValor = Replace(strValor, Mid(strChar, byChar, 1), IIf(bSpace, " ", ""))
        Next
        Return strValor
    End Function
End Module
