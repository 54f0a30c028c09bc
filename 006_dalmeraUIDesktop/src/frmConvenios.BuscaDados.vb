' Reads rows from the convenios, taxas, parcelamento and multajuros tables for one account and
' appends them to the form's flex grids. BuscaDados first passes the mes.ano.faturamento setting
' to InicializaDatas and calls the MontaGrid routines. It then runs four SELECTs only when both
' ilngConsId and ilngUnidId are positive. Each SELECT filters on the txtZona, txtLivro and
' txtConta text plus those two ids, and each returned row becomes a grid row. TextoSql escapes the
' text-box values placed inside the SQL's double-quoted literals, and the final row counts and the
' TextoGrades result are stored in fields that outlive the call.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Imports dalmera.UI.Desktop.ModuloGlobal
Imports dalmera.UI.Desktop.moduleGlobal
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Implem
Imports dalmera.Domain.Entities
Imports dalmera.Domain

Partial Friend Class frmConvenios
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Doubles every backslash and then every double quote, so a"b\c becomes a""b\\c; inside a
    ''' double-quoted literal, the quote is then read as a character and does not end the literal.
    ''' Neither replacement creates the other's character, so the two steps give the same result in
    ''' either order.
    ''' </summary>
    Private Shared Function TextoSql(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), """", """""")
    End Function

    ''' <summary>
    ''' Each grid row is added by raising Rows by one and then writing cells at index Rows - 1, so
    ''' column 0 is never written here. An exception stops loading where it happens, leaving earlier
    ''' grids filled and later ones untouched.
    ''' </summary>
    Private Sub BuscaDados()
        ' iStatus still holds its Short default of 0 when it is handed to InicializaDatas; the
        ' values set in the convenios loop come later.
        Dim iStatus As Short
        Dim sSelect, strmesano_fatur As String
        Dim dblValor As Double
        Dim curValorJuro As Double
        Dim strCobrado As String
        Dim strMesAno As String
        Dim intNumNf, intDiaAtraso As Integer
        Dim dtmDat_Processo As Date

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim strmesanofat As String


            ' The setting is read once per load and is handed on only to InicializaDatas; nothing
            ' else in this method uses it.
            strmesanofat = CType(moduleGlobal.GetConfig("mes.ano.faturamento"), String)
            InicializaDatas(iStatus, strmesanofat)

            ' The layout routines run before any query, so rows appended below follow whatever
            ' rows these calls leave in each grid.
            MontaGridConV()
            MontaGridDiv()
            MontaGridTax()
            MontaGridParc()
            MontaGridMultJur()


            ' Both ids must be above zero, and And evaluates both sides. If either is zero or
            ' negative, no query runs, the warning below is shown, and the counters after the If
            ' still record the grids as MontaGrid left them.
            If ilngConsId > 0 And ilngUnidId > 0 Then
                ' Primeira seleção

                sSelect = "SELECT id, convenio, valor, dt_ini, dt_fim, sit, ref, dt_cadastro, dt_alteracao, " &
                        "dt_cancelado, dt_removido, usuario_cadastro, usuario_alteracao, usuario_cancelado, usuario_removido, motivo  " &
                        " FROM convenios " &
                        " WHERE zona = """ & TextoSql(txtZona.Text) & """ " & _
                            "   AND livro = """ & TextoSql(txtLivro.Text) & """ " & _
                            "   AND conta = """ & TextoSql(txtConta.Text) & """ " & _
                            "   AND cons_id = " & ilngConsId & " " & _
                            "   AND unid_id = " & ilngUnidId & " " & _
                            "   AND LEFT(TRIM(convenio), 4) IN (""9030"",""9070"", ""9080"") "

                ' QUERY_NAME holds the whole SQL text, and the same object is reused for all four
                ' queries, so it must be set again before each Consultar call.
                objAtualizaBancosDados.QUERY_NAME = sSelect

                ' dt is not declared in this method, so the returned table stays reachable after
                ' the method ends.
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancosDados)

                ' With zero rows the empty Else changes nothing, and msfConv and msfDiv keep only
                ' their prepared rows.
                If dt.Rows.Count > 0 Then

                    For Each dr As DataRow In dt.Rows
                        Dim intId As Integer
                        Dim strConvenio As String
                        Dim Sit As String
                        Dim strRefe As String
                        Dim dtDataCadastro As Date
                        Dim dtDataInicio_ As Date
                        Dim dtDataFim_ As Date
                        Dim dtDataAlteracao As Date
                        Dim dtDataCancelado As Date
                        Dim dtDataRemovido As Date
                        Dim usuario_cadastro_ As String
                        Dim usuario_alteracao_ As String
                        Dim usuario_cancelado_ As String
                        Dim usuario_removido_ As String
                        Dim motivo_ As String

                        ' Null columns get defaults: id becomes 0, text becomes an empty string,
                        ' and dates become Now, so a missing date shows as the current day. A null
                        ' convenio cannot pass the query's prefix test, so its "0000000000"
                        ' default is not reached here.
                        intId = IIf(IsDBNull(dr("id")), 0, dr("id"))
                        strConvenio = Trim(IIf(IsDBNull(dr("convenio")), "0000000000", dr("convenio")))
                        dblValor = IIf(IsDBNull(dr("valor")), 0, dr("valor"))
                        ' The date is turned into day/month/year text and assigned back to a Date,
                        ' which drops any time of day before the grid formats it again.
                        dtDataInicio_ = VB6.Format(IIf(IsDBNull(dr("dt_ini")), Now, dr("dt_ini")), "dd/mm/yyyy")
                        dtDataFim_ = VB6.Format(IIf(IsDBNull(dr("dt_fim")), Now, dr("dt_fim")), "dd/mm/yyyy")
                        Sit = IIf(IsDBNull(dr("sit")), "", dr("sit"))
                        strRefe = IIf(IsDBNull(dr("ref")), "", dr("ref"))
                        dtDataCadastro = VB6.Format(IIf(IsDBNull(dr("dt_cadastro")), Now, dr("dt_cadastro")), "dd/mm/yyyy")
                        dtDataAlteracao = VB6.Format(IIf(IsDBNull(dr("dt_alteracao")), Now, dr("dt_alteracao")), "dd/mm/yyyy")
                        dtDataCancelado = VB6.Format(IIf(IsDBNull(dr("dt_cancelado")), Now, dr("dt_cancelado")), "dd/mm/yyyy")
                        dtDataRemovido = VB6.Format(IIf(IsDBNull(dr("dt_removido")), Now, dr("dt_removido")), "dd/mm/yyyy")
                        usuario_cadastro_ = IIf(IsDBNull(dr("usuario_cadastro")), "", dr("usuario_cadastro"))
                        usuario_alteracao_ = IIf(IsDBNull(dr("usuario_alteracao")), "", dr("usuario_alteracao"))
                        usuario_cancelado_ = IIf(IsDBNull(dr("usuario_cancelado")), "", dr("usuario_cancelado"))
                        usuario_removido_ = IIf(IsDBNull(dr("usuario_removido")), "", dr("usuario_removido"))
                        motivo_ = IIf(IsDBNull(dr("motivo")), "", dr("motivo"))

                        ' Rows are routed on the first four characters of the trimmed code. 9030
                        ' goes to msfConv and 9070 or 9080 goes to msfDiv; for example, 9080123
                        ' lands in msfDiv. The query only returns these three prefixes, so no row
                        ' falls past both cases.
                        Select Case Strings.Left(strConvenio, 4)
                            Case "9030"
                                iStatus = 0
                                ' The layout is code, description, value, start, end, sit, ref, id
                                ' in column 8, then the four audit dates in columns 9 to 12 and
                                ' the four users plus motivo in 13 to 17. msfDiv and msftax use
                                ' the same columns.
                                msfConv.Rows = msfConv.Rows + 1
                                msfConv.TextMatrix(msfConv.Rows - 1, 1) = strConvenio
                                msfConv.TextMatrix(msfConv.Rows - 1, 2) = codTodescri(strConvenio)
                                ' The "standard" format uses thousands separators and two decimals
                                ' in the current culture, so 1234.5 shows as 1,234.50 under en-US.
                                msfConv.TextMatrix(msfConv.Rows - 1, 3) = VB6.Format(dblValor, "standard")
                                msfConv.TextMatrix(msfConv.Rows - 1, 4) = VB6.Format(dtDataInicio_, "dd/mm/yyyy")
                                msfConv.TextMatrix(msfConv.Rows - 1, 5) = VB6.Format(dtDataFim_, "dd/mm/yyyy")
                                msfConv.TextMatrix(msfConv.Rows - 1, 6) = Sit
                                msfConv.TextMatrix(msfConv.Rows - 1, 7) = strRefe
                                msfConv.TextMatrix(msfConv.Rows - 1, 8) = intId
                                msfConv.TextMatrix(msfConv.Rows - 1, 9) = VB6.Format(dtDataCadastro, "dd/mm/yyyy")
                                msfConv.TextMatrix(msfConv.Rows - 1, 10) = VB6.Format(dtDataAlteracao, "dd/mm/yyyy")
                                msfConv.TextMatrix(msfConv.Rows - 1, 11) = VB6.Format(dtDataCancelado, "dd/mm/yyyy")
                                msfConv.TextMatrix(msfConv.Rows - 1, 12) = VB6.Format(dtDataRemovido, "dd/mm/yyyy")
                                msfConv.TextMatrix(msfConv.Rows - 1, 13) = usuario_cadastro_
                                msfConv.TextMatrix(msfConv.Rows - 1, 14) = usuario_alteracao_
                                msfConv.TextMatrix(msfConv.Rows - 1, 15) = usuario_cancelado_
                                msfConv.TextMatrix(msfConv.Rows - 1, 16) = usuario_removido_
                                msfConv.TextMatrix(msfConv.Rows - 1, 17) = motivo_

                            ' 9070 and 9080 codes share one grid, with cells written exactly as
                            ' for msfConv.
                            Case "9070", "9080"
                                iStatus = 1

                                msfDiv.Rows = msfDiv.Rows + 1
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 1) = strConvenio
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 2) = codTodescri(strConvenio)
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 3) = VB6.Format(dblValor, "standard")
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 4) = VB6.Format(dtDataInicio_, "dd/mm/yyyy")
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 5) = VB6.Format(dtDataFim_, "dd/mm/yyyy")
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 6) = Sit
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 7) = strRefe
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 8) = intId

                                msfDiv.TextMatrix(msfDiv.Rows - 1, 9) = VB6.Format(dtDataCadastro, "dd/mm/yyyy")
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 10) = VB6.Format(dtDataAlteracao, "dd/mm/yyyy")
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 11) = VB6.Format(dtDataCancelado, "dd/mm/yyyy")
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 12) = VB6.Format(dtDataRemovido, "dd/mm/yyyy")
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 13) = usuario_cadastro_
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 14) = usuario_alteracao_
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 15) = usuario_cancelado_
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 16) = usuario_removido_
                                msfDiv.TextMatrix(msfDiv.Rows - 1, 17) = motivo_

                        End Select

                    Next
                Else

                End If

                ' The totals routines run only after both loops have finished, so they see every
                ' row appended above.
                SomaGridConv()
                SomaGridDiv()
                ' HighLight becomes 1 only when the grid has a row beyond row 0; a grid with no
                ' appended rows and one prepared row gets 0.
                msfConv.HighLight = IIf(msfConv.Rows > 1, 1, 0)
                msfDiv.HighLight = IIf(msfDiv.Rows > 1, 1, 0)

                ' ****************** buscar dados de taxa
                sSelect = "SELECT id, codigo, valor, dt_ini, dt_fim, sit, ref, dt_cadastro, dt_alteracao, " &
                    "dt_cancelado, dt_removido, usuario_cadastro, usuario_alteracao, usuario_cancelado, usuario_removido, motivo  " &
                    " FROM taxas " &
                    " WHERE zona = """ & TextoSql(txtZona.Text) & """ " & _
                        "   AND livro = """ & TextoSql(txtLivro.Text) & """ " & _
                        "   AND conta = """ & TextoSql(txtConta.Text) & """ " & _
                        "   AND cons_id = " & ilngConsId & " " & _
                        "   AND unid_id = " & ilngUnidId & " " & _
                        "   AND LEFT(TRIM(codigo), 4) IN (""9040"", ""9050"") "

                ' The taxas query keeps only codes starting with 9040 or 9050, and every returned
                ' row goes to msftax without a prefix check.
                objAtualizaBancosDados.QUERY_NAME = sSelect

                ' dt2 is not declared locally either, so this result also stays reachable after
                ' the method ends.
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancosDados)

                If dt2.Rows.Count > 0 Then

                    For Each dr As DataRow In dt2.Rows
                        Dim intId As Integer
                        Dim strTaxa As String
                        Dim Sit As String
                        Dim strRefe As String
                        Dim dtDataCadastro As Date
                        Dim dtDataInicio_ As Date
                        Dim dtDataFim_ As Date
                        Dim dtDataAlteracao As Date
                        Dim dtDataCancelado As Date
                        Dim dtDataRemovido As Date
                        Dim usuario_cadastro_ As String
                        Dim usuario_alteracao_ As String
                        Dim usuario_cancelado_ As String
                        Dim usuario_removido_ As String
                        Dim motivo_ As String

                        intId = IIf(IsDBNull(dr("id")), 0, dr("id"))
                        strTaxa = Trim(IIf(IsDBNull(dr("codigo")), "0000000000", dr("codigo")))
                        dblValor = IIf(IsDBNull(dr("valor")), 0, dr("valor"))
                        ' Unlike the other dates, dt_ini and dt_fim here skip the intermediate
                        ' text step; the time part is dropped only when columns 4 and 5 are
                        ' formatted.
                        dtDataInicio_ = IIf(IsDBNull(dr("dt_ini")), Now, dr("dt_ini"))
                        dtDataFim_ = IIf(IsDBNull(dr("dt_fim")), Now, dr("dt_fim"))
                        Sit = IIf(IsDBNull(dr("sit")), "", dr("sit"))
                        strRefe = IIf(IsDBNull(dr("ref")), "", dr("ref"))

                        dtDataCadastro = VB6.Format(IIf(IsDBNull(dr("dt_cadastro")), Now, dr("dt_cadastro")), "dd/mm/yyyy")
                        dtDataAlteracao = VB6.Format(IIf(IsDBNull(dr("dt_alteracao")), Now, dr("dt_alteracao")), "dd/mm/yyyy")
                        dtDataCancelado = VB6.Format(IIf(IsDBNull(dr("dt_cancelado")), Now, dr("dt_cancelado")), "dd/mm/yyyy")
                        dtDataRemovido = VB6.Format(IIf(IsDBNull(dr("dt_removido")), Now, dr("dt_removido")), "dd/mm/yyyy")
                        usuario_cadastro_ = IIf(IsDBNull(dr("usuario_cadastro")), "", dr("usuario_cadastro"))
                        usuario_alteracao_ = IIf(IsDBNull(dr("usuario_alteracao")), "", dr("usuario_alteracao"))
                        usuario_cancelado_ = IIf(IsDBNull(dr("usuario_cancelado")), "", dr("usuario_cancelado"))
                        usuario_removido_ = IIf(IsDBNull(dr("usuario_removido")), "", dr("usuario_removido"))
                        motivo_ = IIf(IsDBNull(dr("motivo")), "", dr("motivo"))

                        ' Every row is appended in the order the database returns it, since this
                        ' query has no ORDER BY.
                        msftax.Rows = msftax.Rows + 1

                        msftax.TextMatrix(msftax.Rows - 1, 1) = strTaxa
                        msftax.TextMatrix(msftax.Rows - 1, 2) = codTodescri(strTaxa)
                        msftax.TextMatrix(msftax.Rows - 1, 3) = VB6.Format(dblValor, "standard")
                        msftax.TextMatrix(msftax.Rows - 1, 4) = VB6.Format(dtDataInicio_, "dd/mm/yyyy")
                        msftax.TextMatrix(msftax.Rows - 1, 5) = VB6.Format(dtDataFim_, "dd/mm/yyyy")
                        msftax.TextMatrix(msftax.Rows - 1, 6) = Sit
                        msftax.TextMatrix(msftax.Rows - 1, 7) = strRefe
                        msftax.TextMatrix(msftax.Rows - 1, 8) = intId

                        msftax.TextMatrix(msftax.Rows - 1, 9) = VB6.Format(dtDataCadastro, "dd/mm/yyyy")
                        msftax.TextMatrix(msftax.Rows - 1, 10) = VB6.Format(dtDataAlteracao, "dd/mm/yyyy")
                        msftax.TextMatrix(msftax.Rows - 1, 11) = VB6.Format(dtDataCancelado, "dd/mm/yyyy")
                        msftax.TextMatrix(msftax.Rows - 1, 12) = VB6.Format(dtDataRemovido, "dd/mm/yyyy")
                        msftax.TextMatrix(msftax.Rows - 1, 13) = usuario_cadastro_
                        msftax.TextMatrix(msftax.Rows - 1, 14) = usuario_alteracao_
                        msftax.TextMatrix(msftax.Rows - 1, 15) = usuario_cancelado_
                        msftax.TextMatrix(msftax.Rows - 1, 16) = usuario_removido_
                        msftax.TextMatrix(msftax.Rows - 1, 17) = motivo_
                    Next
                Else

                End If

                ' The msftax total and highlight are set only after all taxa rows are in, matching
                ' the convenios grids.
                SomaGridTax()
                msftax.HighLight = IIf(msftax.Rows > 1, 1, 0)

                ' ****************** fim da busca de taxas

                ' ****************** inicio da busca de parcelas

                sSelect = "SELECT dt_cadastro, data_referencia, referencia, valor, flg,  anomes_fat , numero_parcela, id, usuario_cadastro, data_alterado, usuario_alterado, motivo " & vbCrLf & _
                    "FROM parcelamento " & vbCrLf & _
                    "WHERE zona = """ & TextoSql(txtZona.Text) & """ " & vbCrLf & _
                    "AND livro = """ & TextoSql(txtLivro.Text) & """ " & vbCrLf & _
                    "AND conta = """ & TextoSql(txtConta.Text) & """ " & vbCrLf & _
                    "AND cons_id = " & ilngConsId & " " & vbCrLf & _
                    "AND unid_id = " & ilngUnidId & " " & vbCrLf & _
                    "ORDER BY zona, livro, conta, data_referencia, referencia"

                ' The parcelamento query is ordered by data_referencia and then referencia, so
                ' msfParc lists rows in that order. No totals or HighLight step follows for this
                ' grid.
                objAtualizaBancosDados.QUERY_NAME = sSelect

                ' mesAnoFat is declared once outside the loop, and each row overwrites it before
                ' it is read.
                Dim mesAnoFat As String

                dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancosDados)

                If dt3.Rows.Count > 0 Then

                    For Each dr As DataRow In dt3.Rows
                        Dim strDt_Cadastro As Date
                        Dim strDAta_referencia As Date
                        Dim strReferencia As String
                        Dim dblValorParc As Double
                        Dim strUsu_Cadastro As String
                        Dim strDataAlterado As Date
                        Dim strUsuarioAlterado As String
                        Dim strMotivo As String
                        Dim strFlg As String

                        ' Null dates become Now and null text becomes empty, as in the earlier
                        ' loops.
                        strDt_Cadastro = VB6.Format(IIf(IsDBNull(dr("dt_cadastro")), Now, dr("dt_cadastro")), "dd/mm/yyyy")
                        strDAta_referencia = VB6.Format(IIf(IsDBNull(dr("data_referencia")), Now, dr("data_referencia")), "dd/mm/yyyy")
                        strReferencia = IIf(IsDBNull(dr("referencia")), "", dr("referencia"))
                        dblValorParc = IIf(IsDBNull(dr("valor")), 0, dr("valor"))
                        strUsu_Cadastro = IIf(IsDBNull(dr("usuario_cadastro")), "", dr("usuario_cadastro"))
                        strDataAlterado = VB6.Format(IIf(IsDBNull(dr("data_alterado")), Now, dr("data_alterado")), "dd/mm/yyyy")
                        strUsuarioAlterado = IIf(IsDBNull(dr("usuario_alterado")), "", dr("usuario_alterado"))
                        strMotivo = IIf(IsDBNull(dr("motivo")), "", dr("motivo"))

                        ' flg "P" shows FATURADA, "X" shows ANTECIPAÇÃO/BAIXA MANUAL, and null or
                        ' any other value leaves column 5 blank. The IsDBNull test comes first so
                        ' a null is never compared.
                        If Not IsDBNull(dr("flg")) AndAlso dr("flg") = "P" Then
                            strFlg = "FATURADA"
                        ElseIf Not IsDBNull(dr("flg")) AndAlso dr("flg") = "X" Then
                            strFlg = "ANTECIPAÇÃO/BAIXA MANUAL"
                        Else
                            strFlg = ""
                        End If

                        ' anomes_fat is read as text in year-then-month order for the reformatting
                        ' below.
                        mesAnoFat = IIf(IsDBNull(dr("anomes_fat")), "", (dr("anomes_fat")))

                        msfParc.Rows += 1
                        msfParc.TextMatrix(msfParc.Rows - 1, 1) = VB6.Format(strDt_Cadastro, "dd/mm/yyyy")
                        msfParc.TextMatrix(msfParc.Rows - 1, 2) = VB6.Format(strDAta_referencia, "dd/mm/yyyy")
                        msfParc.TextMatrix(msfParc.Rows - 1, 3) = strReferencia
                        msfParc.TextMatrix(msfParc.Rows - 1, 4) = VB6.Format(dblValorParc, "standard")
                        msfParc.TextMatrix(msfParc.Rows - 1, 5) = strFlg

                        ' Only six-character values are reformatted: the last two characters, a
                        ' slash, then the first four, so "123456" becomes "56/1234". Any other
                        ' length, including an empty value from a null, leaves column 6 blank.
                        If mesAnoFat.Length = 6 Then
                            msfParc.TextMatrix(msfParc.Rows - 1, 6) = mesAnoFat.Substring(4, 2) & "/" & mesAnoFat.Substring(0, 4)
                        Else
                            msfParc.TextMatrix(msfParc.Rows - 1, 6) = ""
                        End If

                        ' numero_parcela goes in column 7 and the row id in column 8, the same id
                        ' column the other grids use.
                        msfParc.TextMatrix(msfParc.Rows - 1, 7) = dr("numero_parcela")
                        msfParc.TextMatrix(msfParc.Rows - 1, 8) = dr("id")
                        msfParc.TextMatrix(msfParc.Rows - 1, 9) = strUsu_Cadastro
                        msfParc.TextMatrix(msfParc.Rows - 1, 10) = VB6.Format(strDataAlterado, "dd/mm/yyyy")
                        msfParc.TextMatrix(msfParc.Rows - 1, 11) = strUsuarioAlterado
                        msfParc.TextMatrix(msfParc.Rows - 1, 12) = strMotivo

                    Next

                End If

                ' The multajuros rows come back ordered by numnf, so msfMultJur lists them by that
                ' number.
                sSelect = "SELECT numnf, dat_processo, mesano, mesano_fatur, diasatraso, vlrmulta, vlrjuros, cobrado " & vbCrLf & _
                        "FROM multajuros " & vbCrLf & _
                        "WHERE zona = """ & TextoSql(txtZona.Text) & """ " & vbCrLf & _
                        "AND livro = """ & TextoSql(txtLivro.Text) & """ " & vbCrLf & _
                        "AND conta = """ & TextoSql(txtConta.Text) & """ " & vbCrLf & _
                        "AND cons_id = " & ilngConsId & " " & vbCrLf & _
                        "AND unid_id = " & ilngUnidId & " " & vbCrLf & _
                        "ORDER BY zona, livro, conta, numnf"

                ' QUERY_NAME is replaced once more before the fourth Consultar call.
                objAtualizaBancosDados.QUERY_NAME = sSelect

                dt4 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancosDados)

                Dim intCont As Integer = 1

                If dt4.Rows.Count > 0 Then

                    For Each dr As DataRow In dt4.Rows
                        ' dblValor is reused here for the fine amount. Null numbers become 0, a
                        ' null cobrado shows as "-", and a null dat_processo shows the current
                        ' day.
                        intNumNf = IIf(IsDBNull(dr("numnf")), 0, dr("numnf"))
                        strMesAno = IIf(IsDBNull(dr("mesano")), "", dr("mesano"))
                        intDiaAtraso = IIf(IsDBNull(dr("diasatraso")), 0, dr("diasatraso"))
                        dblValor = IIf(IsDBNull(dr("vlrmulta")), 0, dr("vlrmulta"))
                        curValorJuro = IIf(IsDBNull(dr("vlrjuros")), 0, dr("vlrjuros"))
                        strCobrado = IIf(IsDBNull(dr("cobrado")), "-", dr("cobrado"))
                        dtmDat_Processo = VB6.Format(IIf(IsDBNull(dr("dat_processo")), Now, dr("dat_processo")), "dd/mm/yyyy")
                        strmesano_fatur = IIf(IsDBNull(dr("mesano_fatur")), "", dr("mesano_fatur"))

                        ' This grid has eight data columns and no totals or HighLight step after
                        ' the loop.
                        msfMultJur.Rows = msfMultJur.Rows + 1
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 1) = CStr(intNumNf)
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 2) = strMesAno
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 3) = CStr(intDiaAtraso)
                        ' The money cells get an "R$ " prefix before the standard format, so 12.5
                        ' shows as R$ 12.50 under en-US.
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 4) = "R$ " & VB6.Format(dblValor, "standard")
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 5) = "R$ " & VB6.Format(curValorJuro, "standard")
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 6) = strCobrado
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 7) = VB6.Format(dtmDat_Processo, "dd/mm/yyyy")
                        ' mesano_fatur is shown as stored, unlike anomes_fat in msfParc, which is
                        ' reordered.
                        msfMultJur.TextMatrix(msfMultJur.Rows - 1, 8) = strmesano_fatur
                    Next

                End If

            Else
                ' Shown only when an id is not positive; the grids keep only what the MontaGrid
                ' calls left in them.
                MsgBox("Unidade consumidora não encontrada!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
            End If

            ' Rows counts every row in each grid, including rows that were already there before
            ' this load, not only those appended here.
            ilngQtdCov = msfConv.Rows
            ilngQtdDiv = msfDiv.Rows
            ilngQtdTax = msftax.Rows
            ' TextoGrades is called only after every grid is loaded, so istrGrades reflects the
            ' final grid contents.
            istrGrades = TextoGrades()

            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            Me.Cursor = System.Windows.Forms.Cursors.Default
            ' Visual Basic fills Err from the caught exception, so Err.Description carries that
            ' exception's message into the dialog.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
